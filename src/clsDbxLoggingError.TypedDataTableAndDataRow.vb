' A strongly typed table and row pair for error log entries. The table's four typed row events
' pass on the base DataTable notifications, with the row cast to clsDrxLoggingError and packed
' into clsDtxLoggingErrorRowChangeEventArgs. The row keeps a reference to its owning table and
' reads and writes each value through that table's column objects. The date, message, function and
' machine values can hold DBNull, and reading one that does throws StrongTypingException, so
' callers test the matching IsXxxNull method first. The ID getter has no such guard.
Partial Friend NotInheritable Class clsDbxLoggingError
    Partial Friend Class clsDtxLoggingError
        Inherits Global.System.Data.TypedTableBase(Of clsDrxLoggingError)

        Public Event xLoggingErrorRowChanging As xLoggingErrorRowChangeEventHandler

        Public Event xLoggingErrorRowChanged As xLoggingErrorRowChangeEventHandler

        Public Event xLoggingErrorRowDeleting As xLoggingErrorRowChangeEventHandler

        Public Event xLoggingErrorRowDeleted As xLoggingErrorRowChangeEventHandler

        ''' <summary>
        ''' This type is what the base table reports as its row type. The CType casts in the four
        ''' handlers below rely on every row of this table being a clsDrxLoggingError.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxLoggingError)
        End Function

        ''' <summary>
        ''' The base call runs first, so the standard RowChanged event fires before the typed one.
        ''' The typed event is raised only when a handler is attached, which the check on the
        ''' event's backing delegate field tests.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.xLoggingErrorRowChangedEvent) Is Nothing) Then
                RaiseEvent xLoggingErrorRowChanged(Me, New clsDtxLoggingErrorRowChangeEventArgs(CType(e.Row, clsDrxLoggingError), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' This runs before the change is committed, and e.Action says what kind of change is
        ''' pending.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.xLoggingErrorRowChangingEvent) Is Nothing) Then
                RaiseEvent xLoggingErrorRowChanging(Me, New clsDtxLoggingErrorRowChangeEventArgs(CType(e.Row, clsDrxLoggingError), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' The row is already marked deleted here, so a handler should not read its current column
        ''' values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.xLoggingErrorRowDeletedEvent) Is Nothing) Then
                RaiseEvent xLoggingErrorRowDeleted(Me, New clsDtxLoggingErrorRowChangeEventArgs(CType(e.Row, clsDrxLoggingError), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' This fires before the deletion is applied, while the row's values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.xLoggingErrorRowDeletingEvent) Is Nothing) Then
                RaiseEvent xLoggingErrorRowDeleting(Me, New clsDtxLoggingErrorRowChangeEventArgs(CType(e.Row, clsDrxLoggingError), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' DataRowCollection.Remove detaches the row outright rather than marking it Deleted. A
        ''' later adapter update will therefore not see this as a deletion; use the row's Delete
        ''' method when that matters.
        ''' </summary>
        Public Sub RemovexLoggingErrorRow(ByVal row As clsDrxLoggingError)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub xLoggingErrorRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxLoggingErrorRowChangeEventArgs)
    End Class

    Friend Class clsDrxLoggingError
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table is cached once at construction so each accessor can reach its column
        ''' objects without casting Table again.
        ''' </summary>
        Private m_dtxLoggingError As clsDtxLoggingError

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor attaches the row to the builder's table. This cast fails if the
            ' builder comes from a table of another type.
            Me.m_dtxLoggingError = CType(Me.Table, clsDtxLoggingError)
        End Sub

        Public Property LoggingErrorID As Global.System.Guid
            Get
                ' There is no DBNull guard here. A null ID surfaces as a plain
                ' InvalidCastException rather than a StrongTypingException.
                Return CType(Me(Me.m_dtxLoggingError.LoggingErrorIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtxLoggingError.LoggingErrorIDColumn) = value
            End Set
        End Property

        Public Property LoggingErrorDate As Date
            Get
                Try
                    ' If the cell holds DBNull, CType to Date throws InvalidCastException. That
                    ' exception is rethrown as StrongTypingException with the original kept as the
                    ' inner exception.
                    Return CType(Me(Me.m_dtxLoggingError.LoggingErrorDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoggingErrorDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtxLoggingError.LoggingErrorDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Call this before reading LoggingErrorDate, to avoid the exception for an empty cell.
        ''' </summary>
        Public Function IsLoggingErrorDateNull() As Boolean
            Return Me.IsNull(Me.m_dtxLoggingError.LoggingErrorDateColumn)
        End Function

        Public Sub SetLoggingErrorDateNull()
            ' DBNull is stored explicitly because a Date property cannot carry Nothing to mean
            ' empty.
            Me(Me.m_dtxLoggingError.LoggingErrorDateColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property LoggingErrorMessage As String
            Get
                Try
                    ' CType from DBNull to String throws rather than returning Nothing, so an
                    ' empty message reaches the catch below.
                    Return CType(Me(Me.m_dtxLoggingError.LoggingErrorMessageColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoggingErrorMessage' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxLoggingError.LoggingErrorMessageColumn) = value
            End Set
        End Property

        Public Function IsLoggingErrorMessageNull() As Boolean
            Return Me.IsNull(Me.m_dtxLoggingError.LoggingErrorMessageColumn)
        End Function

        ''' <summary>
        ''' This is the only way to clear the message back to DBNull through the typed API.
        ''' </summary>
        Public Sub SetLoggingErrorMessageNull()
            Me(Me.m_dtxLoggingError.LoggingErrorMessageColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property LoggingErrorFunction As String
            Get
                Try
                    Return CType(Me(Me.m_dtxLoggingError.LoggingErrorFunctionColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoggingErrorFunction' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxLoggingError.LoggingErrorFunctionColumn) = value
            End Set
        End Property

        Public Function IsLoggingErrorFunctionNull() As Boolean
            Return Me.IsNull(Me.m_dtxLoggingError.LoggingErrorFunctionColumn)
        End Function

        Public Sub SetLoggingErrorFunctionNull()
            Me(Me.m_dtxLoggingError.LoggingErrorFunctionColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property LoggingErrorMachine As String
            Get
                Try
                    Return CType(Me(Me.m_dtxLoggingError.LoggingErrorMachineColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LoggingErrorMachine' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxLoggingError.LoggingErrorMachineColumn) = value
            End Set
        End Property

        Public Function IsLoggingErrorMachineNull() As Boolean
            Return Me.IsNull(Me.m_dtxLoggingError.LoggingErrorMachineColumn)
        End Function

        Public Sub SetLoggingErrorMachineNull()
            Me(Me.m_dtxLoggingError.LoggingErrorMachineColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' These arguments are immutable. Row and Action are fixed at construction and only exposed
    ''' through read-only properties.
    ''' </summary>
    Friend Class clsDtxLoggingErrorRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrxLoggingError

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' For the Changed and Deleted events, action is whatever DataRowAction the base DataTable
        ''' reported, such as Add, Change or Delete.
        ''' </summary>
        Public Sub New(ByVal row As clsDrxLoggingError, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row As clsDrxLoggingError
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
