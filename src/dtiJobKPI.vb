' Defines a typed ADO.NET table and row for job KPI records: eleven columns, of which only
' JobKPIID (a Guid) rejects DBNull. The table builds its columns in InitClass and creates rows of
' the typed row class through NewRowFromBuilder. It re-raises each row change or deletion as a
' typed event that carries a clsDtiJobKPIRowChangeEventArgs. Each row caches its owning typed
' table and reads and writes values through that table's column objects. Each nullable column
' pairs a typed property, which throws StrongTypingException on DBNull, with Is...Null and
' Set...Null methods.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiJobKPI

'''<summary>
'''Represents the strongly named DataTable class.
'''</summary>
Partial Friend Class clsDtiJobKPI
    Inherits Global.System.Data.TypedTableBase(Of clsDriJobKPI)
    
    ''' <summary>
    ''' Column references are kept once InitClass builds them, so the row accessors can index by
    ''' DataColumn object instead of looking columns up by name on every read or write.
    ''' </summary>
    Private m_dcJobKPIID As DataColumn
    
    Private m_dcJobKPIDate As DataColumn
    
    Private m_dcJobKPIOrder As DataColumn
    
    Private m_dcJobKPIDescription As DataColumn
    
    Private m_dcContactID As DataColumn
    
    Private m_dcJobID As DataColumn
    
    Private m_dcJobKPIDurationPercentage As DataColumn
    
    Private m_dcJobKPICompletePercentage As DataColumn
    
    Private m_dcJobKPIStartDate As DataColumn
    
    Private m_dcJobKPILastCheckDate As DataColumn
    
    Private m_dcJobKPIIsActive As DataColumn
    
    ''' <summary>
    ''' Each of these four events fires from its matching On... override, after the base DataTable
    ''' event has already fired.
    ''' </summary>
    Public Event iJobKPIRowChanging As iJobKPIRowChangeEventHandler
    
    Public Event iJobKPIRowChanged As iJobKPIRowChangeEventHandler
    
    Public Event iJobKPIRowDeleting As iJobKPIRowChangeEventHandler
    
    Public Event iJobKPIRowDeleted As iJobKPIRowChangeEventHandler
    
    Private Sub InitClass()
        ' JobKPIID is the only column with AllowDBNull set to False. Adding or ending the edit of
        ' a row whose JobKPIID was never assigned makes DataTable raise NoNullAllowedException.
        Me.m_dcJobKPIID = New DataColumn("JobKPIID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIID.AllowDBNull = false
        MyBase.Columns.Add(Me.m_dcJobKPIID)
        Me.m_dcJobKPIDate = New DataColumn("JobKPIDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        ' Every column from here on accepts DBNull. A freshly created row therefore holds DBNull
        ' in each of them until a value is assigned.
        Me.m_dcJobKPIDate.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIDate)
        Me.m_dcJobKPIOrder = New DataColumn("JobKPIOrder", GetType(Integer), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIOrder.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIOrder)
        Me.m_dcJobKPIDescription = New DataColumn("JobKPIDescription", GetType(String), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIDescription.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIDescription)
        ' ContactID and JobID are Decimal columns, not Integer. Values written through the typed
        ' properties must fit Decimal, and readers get Decimal back.
        Me.m_dcContactID = New DataColumn("ContactID", GetType(Decimal), Nothing, System.Data.MappingType.Element)
        Me.m_dcContactID.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcContactID)
        Me.m_dcJobID = New DataColumn("JobID", GetType(Decimal), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobID.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobID)
        Me.m_dcJobKPIDurationPercentage = New DataColumn("JobKPIDurationPercentage", GetType(Decimal), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIDurationPercentage.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIDurationPercentage)
        Me.m_dcJobKPICompletePercentage = New DataColumn("JobKPICompletePercentage", GetType(Decimal), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPICompletePercentage.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPICompletePercentage)
        Me.m_dcJobKPIStartDate = New DataColumn("JobKPIStartDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIStartDate.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIStartDate)
        Me.m_dcJobKPILastCheckDate = New DataColumn("JobKPILastCheckDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPILastCheckDate.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPILastCheckDate)
        Me.m_dcJobKPIIsActive = New DataColumn("JobKPIIsActive", GetType(Boolean), Nothing, System.Data.MappingType.Element)
        Me.m_dcJobKPIIsActive.AllowDBNull = true
        MyBase.Columns.Add(Me.m_dcJobKPIIsActive)
    End Sub
    
    ''' <summary>
    ''' DataTable.NewRow calls the NewRowFromBuilder override below, so the cast to clsDriJobKPI
    ''' holds. The row is detached; it joins the table only when it is added to Rows.
    ''' </summary>
    Public Function NewiJobKPIRow() As clsDriJobKPI
        Return CType(Me.NewRow, clsDriJobKPI)
    End Function
    
    ''' <summary>
    ''' DataTable calls this override whenever it needs a row instance, including when rows are
    ''' loaded or cloned. This is what makes every row in the table a clsDriJobKPI.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New clsDriJobKPI(builder)
    End Function
    
    ''' <summary>
    ''' GetRowType tells DataTable and TypedTableBase which row type to expect, so typed enumeration
    ''' of the table yields clsDriJobKPI rows.
    ''' </summary>
    Protected Overrides Function GetRowType() As System.Type
        Return GetType(clsDriJobKPI)
    End Function
    
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
        ' The base call runs first, so handlers of the untyped RowChanged event see the change
        ' before the typed event is raised.
        MyBase.OnRowChanged(e)
        ' iJobKPIRowChangedEvent is the hidden delegate field that VB creates for the event.
        ' Testing it first avoids allocating the event-args object when nobody is listening.
        If (Not (Me.iJobKPIRowChangedEvent) Is Nothing) Then
            RaiseEvent iJobKPIRowChanged(Me, New clsDtiJobKPIRowChangeEventArgs(CType(e.Row,clsDriJobKPI), e.Action))
        End If
    End Sub
    
    ''' <summary>
    ''' Raised before the change is committed. An exception thrown by a handler here propagates out
    ''' of the assignment or edit that triggered it.
    ''' </summary>
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
        If (Not (Me.iJobKPIRowChangingEvent) Is Nothing) Then
            RaiseEvent iJobKPIRowChanging(Me, New clsDtiJobKPIRowChangeEventArgs(CType(e.Row,clsDriJobKPI), e.Action))
        End If
    End Sub
    
    ''' <summary>
    ''' By the time this runs, the row's state is Deleted, so reading its column values through the
    ''' typed properties can fail.
    ''' </summary>
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
        If (Not (Me.iJobKPIRowDeletedEvent) Is Nothing) Then
            RaiseEvent iJobKPIRowDeleted(Me, New clsDtiJobKPIRowChangeEventArgs(CType(e.Row,clsDriJobKPI), e.Action))
        End If
    End Sub
    
    ''' <summary>
    ''' Raised while the row is still readable, which makes this the event for inspecting values of
    ''' a row about to be deleted.
    ''' </summary>
    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
        If (Not (Me.iJobKPIRowDeletingEvent) Is Nothing) Then
            RaiseEvent iJobKPIRowDeleting(Me, New clsDtiJobKPIRowChangeEventArgs(CType(e.Row,clsDriJobKPI), e.Action))
        End If
    End Sub
    
    Public Sub RemoveiJobKPIRow(ByVal row As clsDriJobKPI)
        ' DataRowCollection.Remove deletes the row and accepts the change at once. The row is
        ' detached rather than left in the Deleted state, so no pending deletion remains for a
        ' later database update.
        Me.Rows.Remove(row)
    End Sub
    
    ''' <summary>
    ''' The delegate signature shared by the four typed row events. The sender is the table, and the
    ''' args expose the typed row and the DataRowAction.
    ''' </summary>
    Public Delegate Sub iJobKPIRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiJobKPIRowChangeEventArgs)
    
End Class

'''<summary>
'''Represents strongly named DataRow class.
'''</summary>
Friend Class clsDriJobKPI
    Inherits DataRow
    
    ''' <summary>
    ''' Cached typed owner table, used to reach the column objects in every property.
    ''' </summary>
    Private m_dtiJobKPI As clsDtiJobKPI
    
    ''' <summary>
    ''' DataRowBuilder supplies the owning table, so Me.Table is set once MyBase.New returns. The
    ''' CType fails with InvalidCastException if the builder came from a table of another type.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.m_dtiJobKPI = CType(Me.Table,clsDtiJobKPI)
    End Sub
    
    Public Property JobKPIID() As System.Guid
        Get
            ' The indexer returns the boxed stored value. Nothing maps to the default Guid;
            ' anything else is unboxed directly.
            Dim value As Object = Me(Me.m_dtiJobKPI.JobKPIIDColumn)
            If (value Is Nothing) Then
                Return CType(Nothing, Global.System.Guid)
            Else
                Return CType(value,System.Guid)
            End If
        End Get
        Set
            ' Writing through the indexer raises DataTable's column-change events, and raises the
            ' row-change events above when the row is attached and not inside BeginEdit.
            Me(Me.m_dtiJobKPI.JobKPIIDColumn) = value
        End Set
    End Property
    
    Public Property JobKPIDate() As System.DateTime
        Get
            ' A column still holding DBNull cannot be cast to Date, so the cast throws
            ' InvalidCastException, which is rethrown as StrongTypingException. For example, on a
            ' row just returned by NewiJobKPIRow, reading JobKPIDate throws, while
            ' IsJobKPIDateNull returns True. Callers should test IsJobKPIDateNull first.
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobKPIDateColumn),Date)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIDate' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIDateColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIDateNull() As Boolean
        ' DataRow.IsNull compares the stored value with DBNull, so this never throws on an empty
        ' column.
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIDateColumn)
    End Function
    
    Public Sub SetJobKPIDateNull()
        ' Convert.DBNull is DBNull.Value. Storing it makes IsJobKPIDateNull return True and the
        ' JobKPIDate getter throw.
        Me(Me.m_dtiJobKPI.JobKPIDateColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPIOrder() As Integer
        Get
            Try 
                ' Same DBNull-to-StrongTypingException pattern as JobKPIDate, here for an Integer
                ' column.
                Return CType(Me(Me.m_dtiJobKPI.JobKPIOrderColumn),Integer)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIOrder' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIOrderColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIOrderNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIOrderColumn)
    End Function
    
    Public Sub SetJobKPIOrderNull()
        Me(Me.m_dtiJobKPI.JobKPIOrderColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPIDescription() As String
        Get
            Try 
                ' Even for a String column, VB's CType throws InvalidCastException on DBNull
                ' instead of returning Nothing, so an unset description also surfaces as
                ' StrongTypingException.
                Return CType(Me(Me.m_dtiJobKPI.JobKPIDescriptionColumn),String)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIDescription' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIDescriptionColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIDescriptionNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIDescriptionColumn)
    End Function
    
    Public Sub SetJobKPIDescriptionNull()
        Me(Me.m_dtiJobKPI.JobKPIDescriptionColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property ContactID() As Decimal
        Get
            Try 
                ' Unboxes the stored Decimal. DBNull throws as in the other nullable getters.
                Return CType(Me(Me.m_dtiJobKPI.ContactIDColumn),Decimal)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'ContactID' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.ContactIDColumn) = value
        End Set
    End Property
    
    Public Function IsContactIDNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.ContactIDColumn)
    End Function
    
    Public Sub SetContactIDNull()
        Me(Me.m_dtiJobKPI.ContactIDColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobID() As Decimal
        Get
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobIDColumn),Decimal)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobID' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobIDColumn) = value
        End Set
    End Property
    
    Public Function IsJobIDNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobIDColumn)
    End Function
    
    Public Sub SetJobIDNull()
        Me(Me.m_dtiJobKPI.JobIDColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPIDurationPercentage() As Decimal
        Get
            Try 
                ' The percentage columns store any Decimal. Nothing in this class restricts them
                ' to a 0 to 100 range or checks them against each other.
                Return CType(Me(Me.m_dtiJobKPI.JobKPIDurationPercentageColumn),Decimal)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIDurationPercentage' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIDurationPercentageColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIDurationPercentageNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIDurationPercentageColumn)
    End Function
    
    Public Sub SetJobKPIDurationPercentageNull()
        Me(Me.m_dtiJobKPI.JobKPIDurationPercentageColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPICompletePercentage() As Decimal
        Get
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobKPICompletePercentageColumn),Decimal)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPICompletePercentage' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPICompletePercentageColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPICompletePercentageNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPICompletePercentageColumn)
    End Function
    
    Public Sub SetJobKPICompletePercentageNull()
        Me(Me.m_dtiJobKPI.JobKPICompletePercentageColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPIStartDate() As System.DateTime
        Get
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobKPIStartDateColumn),Date)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIStartDate' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIStartDateColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIStartDateNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIStartDateColumn)
    End Function
    
    Public Sub SetJobKPIStartDateNull()
        Me(Me.m_dtiJobKPI.JobKPIStartDateColumn) = Global.System.Convert.DBNull
    End Sub
    
    Public Property JobKPILastCheckDate() As System.DateTime
        Get
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobKPILastCheckDateColumn),Date)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPILastCheckDate' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPILastCheckDateColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPILastCheckDateNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPILastCheckDateColumn)
    End Function
    
    Public Sub SetJobKPILastCheckDateNull()
        Me(Me.m_dtiJobKPI.JobKPILastCheckDateColumn) = Global.System.Convert.DBNull
    End Sub
    
    ''' <summary>
    ''' Boolean column that can also be DBNull, giving three states. IsJobKPIIsActiveNull separates
    ''' "unset" from False, since the getter throws instead of returning False.
    ''' </summary>
    Public Property JobKPIIsActive() As Boolean
        Get
            Try 
                Return CType(Me(Me.m_dtiJobKPI.JobKPIIsActiveColumn),Boolean)
            Catch e As InvalidCastException
                Throw New StrongTypingException("The value for column 'JobKPIIsActive' in table 'dtDataTable' is DBNull.", e)
            End Try
        End Get
        Set
            Me(Me.m_dtiJobKPI.JobKPIIsActiveColumn) = value
        End Set
    End Property
    
    Public Function IsJobKPIIsActiveNull() As Boolean
        Return Me.IsNull(Me.m_dtiJobKPI.JobKPIIsActiveColumn)
    End Function
    
    Public Sub SetJobKPIIsActiveNull()
        ' After this call, IsJobKPIIsActiveNull returns True.
        Me(Me.m_dtiJobKPI.JobKPIIsActiveColumn) = Global.System.Convert.DBNull
    End Sub
    
End Class

'''<summary>
'''Row event argument class
'''</summary>
Friend Class clsDtiJobKPIRowChangeEventArgs
    Inherits System.EventArgs
    
    ''' <summary>
    ''' Row and action are captured once in the constructor and exposed read-only, so a handler
    ''' cannot swap them for later handlers.
    ''' </summary>
    Private eventRow As clsDriJobKPI
    
    Private eventAction As System.Data.DataRowAction
    
    ''' <summary>
    ''' The table passes in the row cast from DataRowChangeEventArgs.Row and the unchanged
    ''' DataRowAction, such as Add, Change or Delete.
    ''' </summary>
    Public Sub New(ByVal row As clsDriJobKPI, ByVal action As System.Data.DataRowAction)
        MyBase.New
        Me.eventRow = row
        Me.eventAction = action
    End Sub
    
    Public ReadOnly Property Row() As clsDriJobKPI
        Get
            Return Me.eventRow
        End Get
    End Property
    
    Public ReadOnly Property Action() As System.Data.DataRowAction
        Get
            Return Me.eventAction
        End Get
    End Property
    
End Class

End Class
