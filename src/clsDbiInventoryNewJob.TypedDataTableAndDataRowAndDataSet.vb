' Defines a typed table, typed row and typed DataSet for new-job records. The columns are a Long
' key, entry date, user name, job number, site, location, and Date start and finish dates. The
' DataSet's InitClass creates the single table, whose constructor adds the eight columns through
' InitClass and stores each in a field that the ...Column properties return. NewRowFromBuilder
' makes every row a clsDriInventoryNewJob, which caches its typed table and reads or writes each
' cell through those column objects, casting to the column's type.
Partial Friend NotInheritable Class clsDbiInventoryNewJob

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryNewJob
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryNewJob)

        ''' <summary>
        ''' Set once in InitClass. The row class indexes cells through these objects, not by name or
        ''' ordinal.
        ''' </summary>
        Private m_dcInventoryNewJobID As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobDate As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobUserName As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobNo As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobSite As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobLocation As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobStartDate As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobFinishDate As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table, then runs InitClass inside BeginInit/EndInit so all columns exist
        ''' before any row is made.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryNewJob"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Each ...Column property returns the DataColumn created by InitClass. Because the
        ''' constructor always runs InitClass, none is Nothing after construction.
        ''' </summary>
        Public ReadOnly Property InventoryNewJobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobID
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobDate
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobUserName
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobNo
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobSiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobSite
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobLocation
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobStartDate
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobFinishDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobFinishDate
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryNewJobID = New Global.System.Data.DataColumn("InventoryNewJobID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' A row from NewRow has DBNull here, so InventoryNewJobID must be set before the row
            ' is added to the table, or NoNullAllowedException is raised.
            Me.m_dcInventoryNewJobID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewJobID)
            Me.m_dcInventoryNewJobDate = New Global.System.Data.DataColumn("InventoryNewJobDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobDate)
            Me.m_dcInventoryNewJobUserName = New Global.System.Data.DataColumn("InventoryNewJobUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobUserName)
            Me.m_dcInventoryNewJobNo = New Global.System.Data.DataColumn("InventoryNewJobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobNo)
            Me.m_dcInventoryNewJobSite = New Global.System.Data.DataColumn("InventoryNewJobSite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobSite)
            Me.m_dcInventoryNewJobLocation = New Global.System.Data.DataColumn("InventoryNewJobLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobLocation)
            ' No constraint links the start and finish columns; each independently accepts any
            ' Date or DBNull.
            Me.m_dcInventoryNewJobStartDate = New Global.System.Data.DataColumn("InventoryNewJobStartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobStartDate)
            Me.m_dcInventoryNewJobFinishDate = New Global.System.Data.DataColumn("InventoryNewJobFinishDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobFinishDate)
        End Sub

        ''' <summary>
        ''' DataTable calls this for each row it creates, whether by NewRow or when loading rows, so
        ''' every row here is a clsDriInventoryNewJob.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryNewJob(builder)
        End Function

        ''' <summary>
        ''' Used when DataTable allocates arrays of rows, such as Select results, so those arrays
        ''' are typed as clsDriInventoryNewJob.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryNewJob)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryNewJob
        Inherits Global.System.Data.DataRow

        Private m_dtiInventoryNewJob As clsDtiInventoryNewJob

        ''' <summary>
        ''' The builder comes from this table's NewRowFromBuilder, so Me.Table casts to
        ''' clsDtiInventoryNewJob. Caching the result spares every property the cast.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiInventoryNewJob = CType(Me.Table, clsDtiInventoryNewJob)
        End Sub

        ''' <summary>
        ''' Getters cast the cell with CType, so reading one that holds DBNull throws
        ''' InvalidCastException. Only the key column is guaranteed to be non-DBNull once the row is
        ''' added.
        ''' </summary>
        Public Property InventoryNewJobID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobIDColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobDateColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobUserNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobNoColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobSite() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobSiteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobSiteColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobLocation() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobLocationColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobLocationColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For example, a job row added with only InventoryNewJobID set throws when
        ''' InventoryNewJobStartDate is read, because the cell is DBNull and CType cannot turn it
        ''' into a Date.
        ''' </summary>
        Public Property InventoryNewJobStartDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobStartDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobStartDateColumn) = value
            End Set
        End Property

        Public Property InventoryNewJobFinishDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewJob.InventoryNewJobFinishDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryNewJob.InventoryNewJobFinishDateColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiInventoryNewJob
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The single table, created in InitClass and returned by iInventoryNewJob for the DataSet's
    ''' lifetime.
    ''' </summary>
    Private dtiInventoryNewJob As clsDbiInventoryNewJob.clsDtiInventoryNewJob

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        ' InitClass runs between BeginInit and EndInit, so the name, namespace and table are set
        ' up before the DataSet is used.
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content makes the designer serialize the table's contents, and Browsable(False) keeps the
    ''' property out of the property grid.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iInventoryNewJob() As clsDbiInventoryNewJob.clsDtiInventoryNewJob
        Get
            Return Me.dtiInventoryNewJob
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iInventoryNewJob") fills this typed table
        ' and its rows come back as clsDriInventoryNewJob.
        Me.DataSetName = "iInventoryNewJob"
        ' The XML namespace used by the DataSet's XML and schema reading and writing.
        Me.Namespace = "http://tempuri.org/iInventoryNewJob.xsd"
        Me.dtiInventoryNewJob = New clsDbiInventoryNewJob.clsDtiInventoryNewJob
        ' Once added, the table belongs to this DataSet and follows its CaseSensitive and Locale
        ' unless those are set on the table itself.
        MyBase.Tables.Add(Me.dtiInventoryNewJob)
    End Sub

End Class
