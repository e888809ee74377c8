' Declares the typed DataTable and DataRow for invoice lines, nested in clsDbiInvoice, and
' clsDsiInvoice, a DataSet that holds one such table. Creating clsDsiInvoice builds the table, and
' the table's constructor adds ten typed columns in a fixed order, keeping each DataColumn in a
' field. Whenever the table makes a row, NewRowFromBuilder returns a clsDriInvoice. That row
' caches its owning table and reads and writes each cell through that table's column objects,
' converting to the property's type. InvoiceAmount and JobID are the same columns that
' GetInvoicedAmount sums and filters on in the database.
Partial Friend NotInheritable Class clsDbiInvoice

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInvoice
        Inherits Global.System.Data.TypedTableBase(Of clsDriInvoice)

        ''' <summary>
        ''' Each field holds the DataColumn created in InitClass and stays the same object for the
        ''' table's life. Both the column properties and the row properties reach cells through it.
        ''' </summary>
        Private m_dcInvoiceID As Global.System.Data.DataColumn
        Private m_dcInvoiceDate As Global.System.Data.DataColumn
        Private m_dcInvoiceNumber As Global.System.Data.DataColumn
        Private m_dcInvoiceLine As Global.System.Data.DataColumn
        Private m_dcInvoiceDescription As Global.System.Data.DataColumn
        Private m_dcInvoiceQuantity As Global.System.Data.DataColumn
        ''' <summary>
        ''' InvoiceAmount is Decimal, the same type GetInvoicedAmount returns for the sum over a
        ''' job's lines.
        ''' </summary>
        Private m_dcInvoiceAmount As Global.System.Data.DataColumn
        ''' <summary>
        ''' JobID and ContactID are held as Decimal, so the row properties for them return Decimal
        ''' values.
        ''' </summary>
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcInvoiceOrderNumber As Global.System.Data.DataColumn

        ''' <summary>
        ''' A DataSet finds this table by the name "iInvoice", and an adapter fill given that table
        ''' name does too.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInvoice"
            ' While the table is between BeginInit and EndInit it is initializing, so the columns
            ' that InitClass adds take effect together.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' These properties return column objects, not values. Use them to index any row of this
        ''' table, e.g. row(tbl.InvoiceAmountColumn).
        ''' </summary>
        Public ReadOnly Property InvoiceIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceID
            End Get
        End Property

        Public ReadOnly Property InvoiceDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceDate
            End Get
        End Property

        Public ReadOnly Property InvoiceNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceNumber
            End Get
        End Property

        Public ReadOnly Property InvoiceLineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceLine
            End Get
        End Property

        Public ReadOnly Property InvoiceDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceDescription
            End Get
        End Property

        Public ReadOnly Property InvoiceQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceQuantity
            End Get
        End Property

        Public ReadOnly Property InvoiceAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceAmount
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property InvoiceOrderNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInvoiceOrderNumber
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInvoiceID = New Global.System.Data.DataColumn("InvoiceID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' A new row starts with DBNull in every cell, so a row whose InvoiceID has not been
            ' set yet, e.g. with Guid.NewGuid(), cannot be added to the table.
            Me.m_dcInvoiceID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInvoiceID)
            Me.m_dcInvoiceDate = New Global.System.Data.DataColumn("InvoiceDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceDate)
            Me.m_dcInvoiceNumber = New Global.System.Data.DataColumn("InvoiceNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceNumber)
            Me.m_dcInvoiceLine = New Global.System.Data.DataColumn("InvoiceLine", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceLine)
            Me.m_dcInvoiceDescription = New Global.System.Data.DataColumn("InvoiceDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceDescription)
            Me.m_dcInvoiceQuantity = New Global.System.Data.DataColumn("InvoiceQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceQuantity)
            Me.m_dcInvoiceAmount = New Global.System.Data.DataColumn("InvoiceAmount", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceAmount)
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)
            ' InvoiceOrderNumber is added last, at index 9 of the ten columns, with InvoiceID at
            ' 0. Inserting a column earlier in this list shifts every later index by one.
            Me.m_dcInvoiceOrderNumber = New Global.System.Data.DataColumn("InvoiceOrderNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInvoiceOrderNumber)
        End Sub

        ''' <summary>
        ''' The base DataTable calls this whenever it creates a row, for example through NewRow or
        ''' while loading. Every row in this table is therefore a clsDriInvoice, and a CType to that
        ''' type succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInvoice(builder)
        End Function

        ''' <summary>
        ''' Reports the row type to the base table, which uses it when it creates arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInvoice)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInvoice
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table is cached once in the constructor, so each property reaches its column
        ''' without casting Me.Table again.
        ''' </summary>
        Private m_dtiInvoice As clsDtiInvoice

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder ties the row to the table that called NewRowFromBuilder, so Me.Table is
            ' already a clsDtiInvoice at this point.
            Me.m_dtiInvoice = CType(Me.Table, clsDtiInvoice)
        End Sub

        Public Property InvoiceID() As System.Guid
            Get
                ' Reading a cell that holds DBNull throws InvalidCastException, because the
                ' conversion has no Nothing case. This is true of every getter below, so check
                ' row.IsNull(column) first for columns that may be NULL.
                Return CType(Me(Me.m_dtiInvoice.InvoiceIDColumn), System.Guid)
            End Get
            Set(value As System.Guid)
                ' The value is stored through the row indexer. The indexer converts it to the
                ' column's type and raises the table's ColumnChanging and ColumnChanged events.
                Me(Me.m_dtiInvoice.InvoiceIDColumn) = value
            End Set
        End Property

        Public Property InvoiceDate() As Date
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInvoice.InvoiceDateColumn) = value
            End Set
        End Property

        Public Property InvoiceNumber() As String
            Get
                ' A NULL InvoiceNumber loaded from the database makes this getter throw rather
                ' than return "" or Nothing.
                Return CType(Me(Me.m_dtiInvoice.InvoiceNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInvoice.InvoiceNumberColumn) = value
            End Set
        End Property

        Public Property InvoiceLine() As Integer
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceLineColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInvoice.InvoiceLineColumn) = value
            End Set
        End Property

        Public Property InvoiceDescription() As String
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInvoice.InvoiceDescriptionColumn) = value
            End Set
        End Property

        Public Property InvoiceQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiInvoice.InvoiceQuantityColumn) = value
            End Set
        End Property

        Public Property InvoiceAmount() As Decimal
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceAmountColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInvoice.InvoiceAmountColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                ' JobID reads as Decimal, while GetInvoicedAmount takes the job as a Long.
                ' CLng(row.JobID) bridges the two, e.g. 42D becomes 42.
                Return CType(Me(Me.m_dtiInvoice.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInvoice.JobIDColumn) = value
            End Set
        End Property

        Public Property ContactID() As Decimal
            Get
                Return CType(Me(Me.m_dtiInvoice.ContactIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInvoice.ContactIDColumn) = value
            End Set
        End Property

        Public Property InvoiceOrderNumber() As String
            Get
                Return CType(Me(Me.m_dtiInvoice.InvoiceOrderNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInvoice.InvoiceOrderNumberColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInvoice
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's single table, created in InitClass and exposed through iInvoice.
    ''' </summary>
    Private dtiInvoice As clsDbiInvoice.clsDtiInvoice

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
    Public ReadOnly Property iInvoice() As clsDbiInvoice.clsDtiInvoice
        Get
            ' Returns the instance that InitClass created; the set itself adds no other table.
            Return Me.dtiInvoice
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInvoice") fills this typed table
        ' and its rows come back as clsDriInvoice.
        Me.DataSetName = "iInvoice"
        ' This XML namespace applies when the set is written to or read from XML.
        Me.Namespace = "http://tempuri.org/iInvoice.xsd"
        Me.dtiInvoice = New clsDbiInvoice.clsDtiInvoice
        ' The field is assigned before the table is added, so iInvoice does not return Nothing
        ' once the constructor has run.
        MyBase.Tables.Add(Me.dtiInvoice)
    End Sub

End Class
