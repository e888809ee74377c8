' Describes the in-memory shape of task records: a typed DataTable of 21 columns for iTask, a
' typed row whose properties read and write those cells, row event arguments, and a typed DataSet
' that owns one such table. Rows come only from the table's NewRowFromBuilder, so casting any row
' to clsDriTask holds. Each row reaches its cells through column objects kept in table fields.
' InitClass sets those fields for a fresh table, and InitVars sets them after cloning, wrapping or
' deserialising. The DataSet calls InitVars after each rebuild of its schema and handles its own
' serialization and schema export.
Partial Friend NotInheritable Class clsDbiTask

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTask
        Inherits Global.System.Data.TypedTableBase(Of clsDriTask)

        ''' <summary>
        ''' One field per column, 21 in all. InitClass creates the columns and InitVars finds them
        ''' by name. Every row property reads and writes through these fields, so they must be set
        ''' before any row is used.
        ''' </summary>
        Private m_dciTaskID As Global.System.Data.DataColumn
        Private m_dcTaskNumber As Global.System.Data.DataColumn
        Private m_dcTaskDate As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcTaskDescription As Global.System.Data.DataColumn
        Private m_dcTaskPriorityID As Global.System.Data.DataColumn
        Private m_dcTaskOrder As Global.System.Data.DataColumn
        Private m_dcTaskDuration As Global.System.Data.DataColumn
        Private m_dcTaskStatusID As Global.System.Data.DataColumn
        Private m_dcTaskStartDate As Global.System.Data.DataColumn
        Private m_dcTaskCompleteDate As Global.System.Data.DataColumn
        Private m_dcTaskAssignToID As Global.System.Data.DataColumn
        Private m_dcTaskPercentageComplete As Global.System.Data.DataColumn
        Private m_dcTaskComment As Global.System.Data.DataColumn
        Private m_dcTaskIsInvoiced As Global.System.Data.DataColumn
        Private m_dcTaskDurationHours As Global.System.Data.DataColumn
        Private m_dcTaskDurationMins As Global.System.Data.DataColumn
        Private m_dcTaskIsFabrication As Global.System.Data.DataColumn
        Private m_dcTaskIsEmailNotification As Global.System.Data.DataColumn
        Private m_dcTaskNote As Global.System.Data.DataColumn
        Private m_dcTaskFixCost As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table is named "iTask", which is the name the DataSet's InitVars and schema code
        ''' look up. Its columns are built inside BeginInit/EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iTask"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from the given table; it adds no columns or rows. Case
        ''' sensitivity, locale and namespace are taken only when they differ from the owning
        ''' DataSet's. The DataSet adds the columns afterwards with Merge and then calls InitVars.
        ''' The given table must belong to a DataSet, because table.DataSet is dereferenced.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars then
        ''' binds the fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' The Column properties return the fields unchanged, so each is Nothing until InitClass or
        ''' InitVars has run for this table.
        ''' </summary>
        Public ReadOnly Property iTaskIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciTaskID
            End Get
        End Property

        Public ReadOnly Property TaskNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskNumber
            End Get
        End Property

        Public ReadOnly Property TaskDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskDate
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property TaskDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskDescription
            End Get
        End Property

        Public ReadOnly Property TaskPriorityIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskPriorityID
            End Get
        End Property

        Public ReadOnly Property TaskOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskOrder
            End Get
        End Property

        Public ReadOnly Property TaskDurationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskDuration
            End Get
        End Property

        Public ReadOnly Property TaskStatusIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskStatusID
            End Get
        End Property

        Public ReadOnly Property TaskStartDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskStartDate
            End Get
        End Property

        Public ReadOnly Property TaskCompleteDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskCompleteDate
            End Get
        End Property

        Public ReadOnly Property TaskAssignToIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskAssignToID
            End Get
        End Property

        Public ReadOnly Property TaskPercentageCompleteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskPercentageComplete
            End Get
        End Property

        Public ReadOnly Property TaskCommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskComment
            End Get
        End Property

        Public ReadOnly Property TaskIsInvoicedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskIsInvoiced
            End Get
        End Property

        Public ReadOnly Property TaskDurationHoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskDurationHours
            End Get
        End Property

        Public ReadOnly Property TaskDurationMinsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskDurationMins
            End Get
        End Property

        Public ReadOnly Property TaskIsFabricationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskIsFabrication
            End Get
        End Property

        Public ReadOnly Property TaskIsEmailNotificationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskIsEmailNotification
            End Get
        End Property

        Public ReadOnly Property TaskNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskNote
            End Get
        End Property

        Public ReadOnly Property TaskFixCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskFixCost
            End Get
        End Property

        ''' <summary>
        ''' Returns Rows.Count, which also counts rows marked Deleted that have not yet been
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count-1 throws from Rows. The cast holds because NewRowFromBuilder
        ''' makes every row of this table a clsDriTask.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTask
            Get
                Return CType(Me.Rows(index), clsDriTask)
            End Get
        End Property

        ''' <summary>
        ''' The four typed events are raised by the On... overrides below, each after the matching
        ''' base handler.
        ''' </summary>
        Public Event iTaskRowChanging As iTaskRowChangeEventHandler

        Public Event iTaskRowChanged As iTaskRowChangeEventHandler

        Public Event iTaskRowDeleting As iTaskRowChangeEventHandler

        Public Event iTaskRowDeleted As iTaskRowChangeEventHandler

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone rebuilds the columns in the instance that CreateInstance returns, so
            ' InitVars rebinds the clone's fields to its own columns. Without this they would keep
            ' pointing at this table's columns.
            Dim cln As clsDtiTask = CType(MyBase.Clone, clsDtiTask)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base Clone and deserialization use this method to get a new instance of the typed
        ''' table, not a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTask
        End Function

        ''' <summary>
        ''' Finds each column by name in the existing Columns. A missing name leaves its field
        ''' Nothing, and every row property that uses that field then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dciTaskID = MyBase.Columns("iTaskID")
            Me.m_dcTaskNumber = MyBase.Columns("TaskNumber")
            Me.m_dcTaskDate = MyBase.Columns("TaskDate")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcTaskDescription = MyBase.Columns("TaskDescription")
            Me.m_dcTaskPriorityID = MyBase.Columns("TaskPriorityID")
            Me.m_dcTaskOrder = MyBase.Columns("TaskOrder")
            Me.m_dcTaskDuration = MyBase.Columns("TaskDuration")
            Me.m_dcTaskStatusID = MyBase.Columns("TaskStatusID")
            Me.m_dcTaskStartDate = MyBase.Columns("TaskStartDate")
            Me.m_dcTaskCompleteDate = MyBase.Columns("TaskCompleteDate")
            Me.m_dcTaskAssignToID = MyBase.Columns("TaskAssignToID")
            Me.m_dcTaskPercentageComplete = MyBase.Columns("TaskPercentageComplete")
            Me.m_dcTaskComment = MyBase.Columns("TaskComment")
            Me.m_dcTaskIsInvoiced = MyBase.Columns("TaskIsInvoiced")
            Me.m_dcTaskDurationHours = MyBase.Columns("TaskDurationHours")
            Me.m_dcTaskDurationMins = MyBase.Columns("TaskDurationMins")
            Me.m_dcTaskIsFabrication = MyBase.Columns("TaskIsFabrication")
            Me.m_dcTaskIsEmailNotification = MyBase.Columns("TaskIsEmailNotification")
            Me.m_dcTaskNote = MyBase.Columns("TaskNote")
            Me.m_dcTaskFixCost = MyBase.Columns("TaskFixCost")
        End Sub

        Private Sub InitClass()
            ' iTaskID is the only column that rejects DBNull. Every other column accepts null, and
            ' the row getters for typed values cannot return null.
            Me.m_dciTaskID = New Global.System.Data.DataColumn("iTaskID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dciTaskID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dciTaskID)

            Me.m_dcTaskNumber = New Global.System.Data.DataColumn("TaskNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskNumber)

            Me.m_dcTaskDate = New Global.System.Data.DataColumn("TaskDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskDate)

            ' JobID is held as Decimal here, so the JobID property reads and writes Decimal.
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)

            Me.m_dcTaskDescription = New Global.System.Data.DataColumn("TaskDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskDescription)

            Me.m_dcTaskPriorityID = New Global.System.Data.DataColumn("TaskPriorityID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskPriorityID)

            Me.m_dcTaskOrder = New Global.System.Data.DataColumn("TaskOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskOrder)

            Me.m_dcTaskDuration = New Global.System.Data.DataColumn("TaskDuration", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskDuration)

            Me.m_dcTaskStatusID = New Global.System.Data.DataColumn("TaskStatusID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskStatusID)

            Me.m_dcTaskStartDate = New Global.System.Data.DataColumn("TaskStartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskStartDate)

            Me.m_dcTaskCompleteDate = New Global.System.Data.DataColumn("TaskCompleteDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskCompleteDate)

            ' TaskAssignToID is also held as Decimal.
            Me.m_dcTaskAssignToID = New Global.System.Data.DataColumn("TaskAssignToID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskAssignToID)

            ' The column stores any Integer; nothing here limits the value to 0 through 100.
            Me.m_dcTaskPercentageComplete = New Global.System.Data.DataColumn("TaskPercentageComplete", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskPercentageComplete)

            Me.m_dcTaskComment = New Global.System.Data.DataColumn("TaskComment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskComment)

            ' TaskIsInvoiced, TaskIsFabrication and TaskIsEmailNotification are Boolean columns
            ' that also accept DBNull.
            Me.m_dcTaskIsInvoiced = New Global.System.Data.DataColumn("TaskIsInvoiced", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskIsInvoiced)

            Me.m_dcTaskDurationHours = New Global.System.Data.DataColumn("TaskDurationHours", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskDurationHours)

            Me.m_dcTaskDurationMins = New Global.System.Data.DataColumn("TaskDurationMins", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskDurationMins)

            Me.m_dcTaskIsFabrication = New Global.System.Data.DataColumn("TaskIsFabrication", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskIsFabrication)

            Me.m_dcTaskIsEmailNotification = New Global.System.Data.DataColumn("TaskIsEmailNotification", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskIsEmailNotification)

            Me.m_dcTaskNote = New Global.System.Data.DataColumn("TaskNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskNote)

            Me.m_dcTaskFixCost = New Global.System.Data.DataColumn("TaskFixCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskFixCost)
        End Sub

        ''' <summary>
        ''' Every row this table creates goes through here, which is what makes the casts to
        ''' clsDriTask in the Item property and in the event overrides hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTask(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type it builds, so it can create arrays of rows of that
        ''' type.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTask)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base handler runs first, and then iTaskRowChanged is raised with the row cast to
            ' clsDriTask and the same action.
            MyBase.OnRowChanged(e)
            RaiseEvent iTaskRowChanged(Me, New clsDtiTaskRowChangeEventArgs(CType(e.Row, clsDriTask), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTaskRowChanging(Me, New clsDtiTaskRowChangeEventArgs(CType(e.Row, clsDriTask), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTaskRowDeleted(Me, New clsDtiTaskRowChangeEventArgs(CType(e.Row, clsDriTask), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTaskRowDeleting(Me, New clsDtiTaskRowChangeEventArgs(CType(e.Row, clsDriTask), e.Action))
        End Sub

        Public Delegate Sub iTaskRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTaskRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTask
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once when the row is built, so each property reaches its column
        ''' object without casting again.
        ''' </summary>
        Private m_dtiTask As clsDtiTask

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is set by the builder before this line runs. The cast fails for a row built
            ' for any other table type.
            Me.m_dtiTask = CType(Me.Table, clsDtiTask)
        End Sub

        Public Property iTaskID() As Global.System.Guid
            Get
                ' The column rejects DBNull, so a row in the table always has a Guid to return
                ' here.
                Return CType(Me(Me.m_dtiTask.iTaskIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTask.iTaskIDColumn) = value
            End Set
        End Property

        Public Property TaskNumber() As String
            Get
                Return CType(Me(Me.m_dtiTask.TaskNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTask.TaskNumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This getter and the other getters for Date, Guid, numeric and Boolean columns throw
        ''' InvalidCastException when the cell holds DBNull. The columns allow that value, so check
        ''' the row with IsNull before reading.
        ''' </summary>
        Public Property TaskDate() As Date
            Get
                Return CType(Me(Me.m_dtiTask.TaskDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiTask.TaskDateColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtiTask.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTask.JobIDColumn) = value
            End Set
        End Property

        Public Property TaskDescription() As String
            Get
                Return CType(Me(Me.m_dtiTask.TaskDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTask.TaskDescriptionColumn) = value
            End Set
        End Property

        Public Property TaskPriorityID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTask.TaskPriorityIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTask.TaskPriorityIDColumn) = value
            End Set
        End Property

        Public Property TaskOrder() As Integer
            Get
                Return CType(Me(Me.m_dtiTask.TaskOrderColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTask.TaskOrderColumn) = value
            End Set
        End Property

        Public Property TaskDuration() As Decimal
            Get
                Return CType(Me(Me.m_dtiTask.TaskDurationColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTask.TaskDurationColumn) = value
            End Set
        End Property

        Public Property TaskStatusID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTask.TaskStatusIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTask.TaskStatusIDColumn) = value
            End Set
        End Property

        Public Property TaskStartDate() As Date
            Get
                ' Copy inserts NULL for TaskStartDate, TaskCompleteDate and
                ' TaskIsEmailNotification. A row filled from such a copied task holds DBNull in
                ' those cells, so their getters throw for it.
                Return CType(Me(Me.m_dtiTask.TaskStartDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiTask.TaskStartDateColumn) = value
            End Set
        End Property

        Public Property TaskCompleteDate() As Date
            Get
                Return CType(Me(Me.m_dtiTask.TaskCompleteDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiTask.TaskCompleteDateColumn) = value
            End Set
        End Property

        Public Property TaskAssignToID() As Decimal
            Get
                Return CType(Me(Me.m_dtiTask.TaskAssignToIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTask.TaskAssignToIDColumn) = value
            End Set
        End Property

        Public Property TaskPercentageComplete() As Integer
            Get
                ' Copy writes 0 here, so a row filled from a copied task reads 0.
                Return CType(Me(Me.m_dtiTask.TaskPercentageCompleteColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTask.TaskPercentageCompleteColumn) = value
            End Set
        End Property

        Public Property TaskComment() As String
            Get
                Return CType(Me(Me.m_dtiTask.TaskCommentColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTask.TaskCommentColumn) = value
            End Set
        End Property

        Public Property TaskIsInvoiced() As Boolean
            Get
                ' Copy writes 0 here, so a row filled from a copied task reads False.
                Return CType(Me(Me.m_dtiTask.TaskIsInvoicedColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiTask.TaskIsInvoicedColumn) = value
            End Set
        End Property

        Public Property TaskDurationHours() As Integer
            Get
                Return CType(Me(Me.m_dtiTask.TaskDurationHoursColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTask.TaskDurationHoursColumn) = value
            End Set
        End Property

        Public Property TaskDurationMins() As Integer
            Get
                Return CType(Me(Me.m_dtiTask.TaskDurationMinsColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiTask.TaskDurationMinsColumn) = value
            End Set
        End Property

        Public Property TaskIsFabrication() As Boolean
            Get
                Return CType(Me(Me.m_dtiTask.TaskIsFabricationColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiTask.TaskIsFabricationColumn) = value
            End Set
        End Property

        Public Property TaskIsEmailNotification() As Boolean
            Get
                Return CType(Me(Me.m_dtiTask.TaskIsEmailNotificationColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiTask.TaskIsEmailNotificationColumn) = value
            End Set
        End Property

        Public Property TaskNote() As String
            Get
                Return CType(Me(Me.m_dtiTask.TaskNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTask.TaskNoteColumn) = value
            End Set
        End Property

        Public Property TaskFixCost() As Decimal
            Get
                Return CType(Me(Me.m_dtiTask.TaskFixCostColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiTask.TaskFixCostColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTaskRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' The row and action are fixed at construction, and the class exposes them only through
        ''' read-only properties.
        ''' </summary>
        Private eventRow As clsDriTask
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' The table's On... overrides build one of these for each row event, passing the row cast
        ''' to clsDriTask and the base action.
        ''' </summary>
        Public Sub New(ByVal row As clsDriTask, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTask
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiTask
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The typed table. InitClass sets it on construction and InitVars sets it again after
    ''' deserialising, cloning or removing a table. The iTask property returns it.
    ''' </summary>
    Private dtiTask As clsDbiTask.clsDtiTask

    ''' <summary>
    ''' Starts as IncludeSchema. The SchemaSerializationMode override reads and writes only this
    ''' field.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' The handlers are attached after InitClass has added the table. Removing a table or
        ' relation later then makes SchemaChanged call InitVars again.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' The base constructor is told not to build the schema itself; the branches below build it
        ' from the serialized entries.
        MyBase.New(info, context, False)
        ' For binary data the base has already restored the tables, so only the dtiTask reference
        ' is picked up. Its column fields are not bound again here.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema travels as an XSD string under the "XmlSchema" entry.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema, the schema is read into a plain DataSet first, so the iTask table
        ' can be wrapped in the typed table instead of being created as a plain DataTable.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iTask")) Is Nothing) Then
                ' The wrapping constructor copies only table settings. The columns arrive with the
                ' Merge below.
                MyBase.Tables.Add(New clsDbiTask.clsDtiTask(ds.Tables("iTask")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add creates the columns from ds in the typed table. InitVars
            ' must follow this step so its lookups by name find them.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' In any other mode the schema string is read directly into this DataSet.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the serialized rows only after the schema exists, so the rows have columns to
        ' fill.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iTask() As clsDbiTask.clsDtiTask
        Get
            ' Returns Nothing if no table named "iTask" is present, for example after it has been
            ' removed.
            Return Me.dtiTask
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Returns the base Tables unchanged. The shadowing only adds the designer attribute
            ' that hides it.
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' Base Clone calls InitializeDerivedDataSet and copies the schema. InitVars then rebinds
        ' the fields, and the mode is copied because the clone's own field starts at
        ' IncludeSchema.
        Dim cln As clsDsiTask = CType(MyBase.Clone, clsDsiTask)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Together with ShouldSerializeRelations and ShouldSerializeiTask, this keeps the designer
        ' from writing the tables and relations out as code, since InitClass rebuilds them.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Chooses a path by the serialization mode that the incoming XML declares.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears this DataSet's tables and data, so the typed table added below is the
            ' only iTask table.
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ' The plain DataSet reads both schema and rows, and Merge then brings the rows into
            ' the typed table.
            ds.ReadXml(reader)
            If (Not (ds.Tables("iTask")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTask.clsDtiTask(ds.Tables("iTask")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Without an included schema, the XML is read into the existing typed table, and
            ' InitVars then binds the fields again.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        ' The encoding is Nothing, so the writer uses its default.
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' The stream is rewound so the reader parses the schema from its first byte.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The lookup by name returns Nothing when no iTask table is present, and then the field is
        ' Nothing as well.
        Me.dtiTask = CType(MyBase.Tables("iTask"), clsDbiTask.clsDtiTask)
        ' The binary deserialization path passes False to pick up the table reference without
        ' binding its column fields again.
        If (initTable = True) Then
            If (Not (Me.dtiTask) Is Nothing) Then
                Me.dtiTask.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iTask"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iTask.xsd"
        ' With constraints enforced, the one shown here is that iTaskID must not be DBNull.
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiTask = New clsDbiTask.clsDtiTask
        MyBase.Tables.Add(Me.dtiTask)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiTask() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals make InitVars run again, so dtiTask does not go on pointing at a table
        ' that has been removed. Additions are ignored.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' Builds a complex type whose sequence holds one xs:any in this DataSet's namespace. The
        ' DataSet's own schema is added to xs unless an identical one is already there.
        Dim ds As clsDsiTask = New clsDsiTask
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas in xs with the same target namespace are compared byte for byte with this one.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' s2 is emptied before each candidate schema is written into it, so lengths
                    ' and bytes are compared for that candidate alone.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Only a candidate of equal length is compared byte by byte. For example, a
                    ' 900-byte candidate against an 880-byte schema is skipped at once.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        ' The loop stops at the first byte that differs, or when s1 has been read
                        ' to its end.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        ' Reaching the end of s1 means every byte matched, so the schema is
                        ' already in xs and only the type is returned.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                ' The Finally block closes both streams on either exit, whether the method returns
                ' early or falls through.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' No identical schema was found, either because the namespace is new or because every
        ' candidate differed, so this schema is added to xs.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iTaskRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiTask.clsDtiTaskRowChangeEventArgs)

End Class
