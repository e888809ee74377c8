' Defines a strongly typed in-memory log table and its row type: the table builds nine columns (a
' required Guid key plus optional date, several text fields and a decimal amount), and every row
' it creates is a clsDriMYOBLogging that reads and writes those columns through typed properties.
' Rows come from NewRow, which the base DataTable routes through NewRowFromBuilder, so each row
' can cast its owning table once and reuse it for every column lookup. Each nullable column gets a
' getter that turns a DBNull cast failure into a StrongTypingException, plus IsXNull and SetXNull
' helpers. Row add, change and delete notifications are re-raised as typed events carrying a
' clsDtiMYOBLoggingRowChangeEventArgs. Option Strict Off permits implicit narrowing conversions
' here, though the conversions below are written as explicit CType calls.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiMYOBLogging

    Partial Friend Class clsDtiMYOBLogging
        Inherits System.Data.TypedTableBase(Of clsDriMYOBLogging)

        ''' <summary>
        ''' Column references kept by InitClass so the row properties can index by DataColumn object
        ''' rather than by name string on each access.
        ''' </summary>
        Private m_dciMYOBLoggingID As System.Data.DataColumn
        Private m_dcMYOBLoggingDate As System.Data.DataColumn
        Private m_dcMYOBLoggingType As System.Data.DataColumn
        Private m_dcMYOBLoggingCode As System.Data.DataColumn
        Private m_dcMYOBLoggingDescription As System.Data.DataColumn
        Private m_dcMYOBLoggingAmount As System.Data.DataColumn
        Private m_dcMYOBLoggingUser As System.Data.DataColumn
        Private m_dcMYOBLoggingError As System.Data.DataColumn
        Private m_dcMYOBLoggingReceivedItemID As System.Data.DataColumn

        ''' <summary>
        ''' Builds the schema in a fixed order, so column ordinals run from the key at 0 to the
        ''' received-item column at 8; reordering the Add calls changes those ordinals for any code
        ''' that indexes by position.
        ''' </summary>
        Private Sub InitClass()
            ' The key is a Guid with DBNull disallowed, so a row cannot be added to the table
            ' while this column is still DBNull.
            Me.m_dciMYOBLoggingID = New System.Data.DataColumn("iMYOBLoggingID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dciMYOBLoggingID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dciMYOBLoggingID)
            ' Every column after the key allows DBNull, which is what lets the SetXNull helpers on
            ' the row class store DBNull without a constraint error.
            Me.m_dcMYOBLoggingDate = New System.Data.DataColumn("MYOBLoggingDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingDate.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingDate)
            Me.m_dcMYOBLoggingType = New System.Data.DataColumn("MYOBLoggingType", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingType.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingType)
            Me.m_dcMYOBLoggingCode = New System.Data.DataColumn("MYOBLoggingCode", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingCode.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingCode)
            Me.m_dcMYOBLoggingDescription = New System.Data.DataColumn("MYOBLoggingDescription", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingDescription.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingDescription)
            ' Amount is stored as Decimal, so a value assigned through the row must be convertible
            ' to Decimal or the DataRow setter rejects it.
            Me.m_dcMYOBLoggingAmount = New System.Data.DataColumn("MYOBLoggingAmount", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingAmount.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingAmount)
            Me.m_dcMYOBLoggingUser = New System.Data.DataColumn("MYOBLoggingUser", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingUser.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingUser)
            Me.m_dcMYOBLoggingError = New System.Data.DataColumn("MYOBLoggingError", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingError.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingError)
            ' The received-item identifier is held as text, not as a Guid like the key, so any
            ' string is accepted here.
            Me.m_dcMYOBLoggingReceivedItemID = New System.Data.DataColumn("MYOBLoggingReceivedItemID", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcMYOBLoggingReceivedItemID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcMYOBLoggingReceivedItemID)
        End Sub

        ''' <summary>
        ''' Safe to cast because NewRow always goes through the NewRowFromBuilder override below;
        ''' the row is detached until the caller adds it to Rows.
        ''' </summary>
        Public Function NewiMYOBLoggingRow() As clsDriMYOBLogging
            Return CType(Me.NewRow, clsDriMYOBLogging)
        End Function

        ''' <summary>
        ''' Called by the base DataTable whenever it needs a new row (NewRow, loading, merging),
        ''' which is what makes every row in this table a clsDriMYOBLogging.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDriMYOBLogging(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class to use when it allocates typed row arrays, and must
        ''' agree with NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriMYOBLogging)
        End Function

        ''' <summary>
        ''' The base call runs first so the standard RowChanged event fires before the typed one;
        ''' e.Action tells handlers whether the row was added, changed, committed or rolled back.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iMYOBLoggingRowChanged(Me, New clsDtiMYOBLoggingRowChangeEventArgs(CType(e.Row, clsDriMYOBLogging), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the change is applied, so handlers reading the row here still see the
        ''' values it held before the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iMYOBLoggingRowChanging(Me, New clsDtiMYOBLoggingRowChangeEventArgs(CType(e.Row, clsDriMYOBLogging), e.Action))
        End Sub

        ''' <summary>
        ''' After Delete the row is in the Deleted state, so handlers of the typed deleted event
        ''' cannot read current column values through the typed properties.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iMYOBLoggingRowDeleted(Me, New clsDtiMYOBLoggingRowChangeEventArgs(CType(e.Row, clsDriMYOBLogging), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iMYOBLoggingRowDeleting(Me, New clsDtiMYOBLoggingRowChangeEventArgs(CType(e.Row, clsDriMYOBLogging), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table entirely instead of marking it Deleted, so
        ''' the removal leaves no deleted row behind for a later update to act on.
        ''' </summary>
        Public Sub RemoveiMYOBLoggingRow(ByVal row As clsDriMYOBLogging)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' The four typed events mirror the base RowChanging, RowChanged, RowDeleting and
        ''' RowDeleted events, adding only the cast row.
        ''' </summary>
        Public Event iMYOBLoggingRowChanging As iMYOBLoggingRowChangeEventHandler

        Public Event iMYOBLoggingRowChanged As iMYOBLoggingRowChangeEventHandler

        Public Event iMYOBLoggingRowDeleting As iMYOBLoggingRowChangeEventHandler

        Public Event iMYOBLoggingRowDeleted As iMYOBLoggingRowChangeEventHandler

        ''' <summary>
        ''' Handler signature shared by all four typed events.
        ''' </summary>
        Public Delegate Sub iMYOBLoggingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiMYOBLoggingRowChangeEventArgs)
    End Class

    ''' <summary>
    ''' One log entry; its typed properties read and write the current version of each column in its
    ''' owning table.
    ''' </summary>
    Friend Class clsDriMYOBLogging
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Cached owning table, so each property reaches its DataColumn without casting Me.Table
        ''' again.
        ''' </summary>
        Private m_dtiMYOBLogging As clsDtiMYOBLogging

        ''' <summary>
        ''' The builder is supplied by DataTable.NewRow, which attaches the new row to its table
        ''' before this constructor body runs.
        ''' </summary>
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' This cast succeeds only when the row was built by a clsDtiMYOBLogging, which is the
            ' only place this constructor is called from in this class.
            Me.m_dtiMYOBLogging = CType(Me.Table, clsDtiMYOBLogging)
        End Sub

        ''' <summary>
        ''' Guid getter with no DBNull handling of its own; it falls back to a new Guid only when
        ''' the indexer hands back Nothing.
        ''' </summary>
        Public Property iMYOBLoggingID() As System.Guid
            Get
                Dim value As Object = Me(Me.m_dtiMYOBLogging.iMYOBLoggingIDColumn)
                If (value Is Nothing) Then
                    Return New System.Guid
                Else
                    ' Unboxes the stored value, so a DBNull here would raise an
                    ' InvalidCastException directly rather than a StrongTypingException.
                    Return CType(value, System.Guid)
                End If
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiMYOBLogging.iMYOBLoggingIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For a DBNull date, CType raises InvalidCastException, which is rewrapped below; callers
        ''' should check IsMYOBLoggingDateNull before reading.
        ''' </summary>
        Public Property MYOBLoggingDate() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingDateColumn), Date)
                Catch e As System.InvalidCastException
                    ' The original cast error is kept as the inner exception.
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                ' Assigning through the row indexer raises the table's RowChanging and RowChanged
                ' events, and with them the typed events above, unless the row is detached or
                ' inside BeginEdit.
                Me(Me.m_dtiMYOBLogging.MYOBLoggingDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True when the date column holds DBNull, which is the case for a new row until a
        ''' date is assigned.
        ''' </summary>
        Public Function IsMYOBLoggingDateNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingDateColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, allowed because the column was created with AllowDBNull True; afterwards
        ''' the getter throws until a date is set again.
        ''' </summary>
        Public Sub SetMYOBLoggingDateNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingDateColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same pattern as the date: VB's conversion of DBNull to String throws
        ''' InvalidCastException, so a null type is reported as a StrongTypingException, not
        ''' returned as Nothing.
        ''' </summary>
        Public Property MYOBLoggingType() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingTypeColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingType' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingTypeColumn) = value
            End Set
        End Property

        Public Function IsMYOBLoggingTypeNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingTypeColumn)
        End Function

        Public Sub SetMYOBLoggingTypeNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingTypeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A null code throws on read; check IsMYOBLoggingCodeNull first or set a value.
        ''' </summary>
        Public Property MYOBLoggingCode() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingCodeColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingCodeColumn) = Value
            End Set
        End Property

        Public Function IsMYOBLoggingCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingCodeColumn)
        End Function

        Public Sub SetMYOBLoggingCodeNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingCodeColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A null description throws on read, so display code should test
        ''' IsMYOBLoggingDescriptionNull first.
        ''' </summary>
        Public Property MYOBLoggingDescription() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingDescriptionColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingDescription' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingDescriptionColumn) = Value
            End Set
        End Property

        Public Function IsMYOBLoggingDescriptionNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingDescriptionColumn)
        End Function

        Public Sub SetMYOBLoggingDescriptionNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingDescriptionColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reading a null amount throws rather than returning zero, so 0 and "no amount" stay
        ''' distinguishable: SetMYOBLoggingAmountNull then IsMYOBLoggingAmountNull gives True, while
        ''' setting 0 gives False.
        ''' </summary>
        Public Property MYOBLoggingAmount() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingAmountColumn), Decimal)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingAmount' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingAmountColumn) = value
            End Set
        End Property

        Public Function IsMYOBLoggingAmountNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingAmountColumn)
        End Function

        Public Sub SetMYOBLoggingAmountNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingAmountColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A null user throws on read; IsMYOBLoggingUserNull tells the two apart.
        ''' </summary>
        Public Property MYOBLoggingUser() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingUserColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingUser' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingUserColumn) = Value
            End Set
        End Property

        Public Function IsMYOBLoggingUserNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingUserColumn)
        End Function

        Public Sub SetMYOBLoggingUserNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingUserColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A null error value throws on read, so test IsMYOBLoggingErrorNull before reading it.
        ''' </summary>
        Public Property MYOBLoggingError() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingErrorColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingError' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingErrorColumn) = Value
            End Set
        End Property

        Public Function IsMYOBLoggingErrorNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingErrorColumn)
        End Function

        Public Sub SetMYOBLoggingErrorNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingErrorColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A null received-item value throws on read like the other text columns.
        ''' </summary>
        Public Property MYOBLoggingReceivedItemID() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMYOBLogging.MYOBLoggingReceivedItemIDColumn), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'MYOBLoggingReceivedItemID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiMYOBLogging.MYOBLoggingReceivedItemIDColumn) = Value
            End Set
        End Property

        Public Function IsMYOBLoggingReceivedItemIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiMYOBLogging.MYOBLoggingReceivedItemIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull so IsMYOBLoggingReceivedItemIDNull returns True afterwards.
        ''' </summary>
        Public Sub SetMYOBLoggingReceivedItemIDNull()
            Me(Me.m_dtiMYOBLogging.MYOBLoggingReceivedItemIDColumn) = System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Payload for the typed row events, holding the row and the action it went through; both are
    ''' set once in the constructor and exposed read-only.
    ''' </summary>
    Friend Class clsDtiMYOBLoggingRowChangeEventArgs
        Inherits System.EventArgs
        Private eventRow As clsDriMYOBLogging
        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Takes the row already cast by the table's On... overrides, together with the
        ''' DataRowAction from the base event.
        ''' </summary>
        Public Sub New(ByVal row As clsDriMYOBLogging, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' The row the event concerns; for the deleted events it is in the Deleted state, so its
        ''' typed properties cannot be read.
        ''' </summary>
        Public ReadOnly Property Row() As clsDriMYOBLogging
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' DataRowAction reported by the base DataTable, such as Add, Change, Delete, Commit or
        ''' Rollback.
        ''' </summary>
        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
