' Defines a strongly typed ADO.NET table and row for a register whose records hold a required Guid
' key, two optional Decimal values and an optional Date. The table class owns the column schema,
' creates rows of the typed row class, and re-raises the base row events as typed events. Each row
' reaches its columns through the table that created it, so rows and table must stay paired.
' Nullable columns are read through properties that throw when the value is DBNull, so callers
' check the matching IsNull method first.
Partial Friend NotInheritable Class clsDbiJobCopyRegister

    Partial Friend Class clsDtiJobCopyRegister
        Inherits TypedTableBase(Of clsDriJobCopyRegister)

        ''' <summary>
        ''' Cached column references used by the typed row accessors; they must point at this
        ''' instance's own columns, which is why cloning rebinds them.
        ''' </summary>
        Private m_dcJobCopyRegisterID As DataColumn
        Private m_dcJobCopyRegisterFrom As DataColumn
        Private m_dcJobCopyRegisterTo As DataColumn
        Private m_dcJobCopyRegisterDate As DataColumn

        Public Event iJobCopyRegisterRowChanging As iJobCopyRegisterRowChangeEventHandler
        Public Event iJobCopyRegisterRowChanged As iJobCopyRegisterRowChangeEventHandler
        Public Event iJobCopyRegisterRowDeleting As iJobCopyRegisterRowChangeEventHandler
        Public Event iJobCopyRegisterRowDeleted As iJobCopyRegisterRowChangeEventHandler

        ''' <summary>
        ''' Builds a row and adds it in one call; the array order must match the column order
        ''' created in InitClass (ID, From, To, Date), because ItemArray assigns by position. Every
        ''' parameter is a value type, so this overload cannot store DBNull in the optional columns.
        ''' </summary>
        Public Overloads Function AddiJobCopyRegisterRow(ByVal JobCopyRegisterID As System.Guid, ByVal JobCopyRegisterFrom As Decimal, ByVal JobCopyRegisterTo As Decimal, ByVal JobCopyRegisterDate As Date) As clsDriJobCopyRegister
            Dim rowiJobCopyRegisterRow As clsDriJobCopyRegister = CType(Me.NewRow, clsDriJobCopyRegister)
            Dim columnValuesArray() As Object = New Object() {JobCopyRegisterID, JobCopyRegisterFrom, JobCopyRegisterTo, JobCopyRegisterDate}
            ' Setting ItemArray on the detached row lets column type and null checks run before
            ' the row joins the table.
            rowiJobCopyRegisterRow.ItemArray = columnValuesArray
            ' Adding raises the changing and changed events, so typed handlers see the row here.
            Me.Rows.Add(rowiJobCopyRegisterRow)
            Return rowiJobCopyRegisterRow
        End Function

        ''' <summary>
        ''' The base clone copies the schema into a new table from CreateInstance, but the cached
        ''' column fields start out empty. InitVars then looks the columns up by name in the copy,
        ''' so the clone's accessors do not refer to the original table's columns.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtiJobCopyRegister = CType(MyBase.Clone, clsDtiJobCopyRegister)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets base routines such as Clone produce this typed class instead of a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtiJobCopyRegister
        End Function

        ''' <summary>
        ''' Rebinds the cached fields by column name, so the names used here must match those given
        ''' in InitClass.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcJobCopyRegisterID = MyBase.Columns("JobCopyRegisterID")
            Me.m_dcJobCopyRegisterFrom = MyBase.Columns("JobCopyRegisterFrom")
            Me.m_dcJobCopyRegisterTo = MyBase.Columns("JobCopyRegisterTo")
            Me.m_dcJobCopyRegisterDate = MyBase.Columns("JobCopyRegisterDate")
        End Sub

        ''' <summary>
        ''' Defines the schema; only the ID column rejects DBNull. Column order here fixes the
        ''' positional order used by AddiJobCopyRegisterRow.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcJobCopyRegisterID = New DataColumn("JobCopyRegisterID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcJobCopyRegisterID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJobCopyRegisterID)
            Me.m_dcJobCopyRegisterFrom = New DataColumn("JobCopyRegisterFrom", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcJobCopyRegisterFrom.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcJobCopyRegisterFrom)
            Me.m_dcJobCopyRegisterTo = New DataColumn("JobCopyRegisterTo", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcJobCopyRegisterTo.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcJobCopyRegisterTo)
            Me.m_dcJobCopyRegisterDate = New DataColumn("JobCopyRegisterDate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcJobCopyRegisterDate.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcJobCopyRegisterDate)
        End Sub

        ''' <summary>
        ''' Returns a detached row with the table's schema; it is not in Rows until it is passed to
        ''' Rows.Add.
        ''' </summary>
        Public Function NewiJobCopyRegisterRow() As clsDriJobCopyRegister
            Return CType(Me.NewRow, clsDriJobCopyRegister)
        End Function

        ''' <summary>
        ''' The base NewRow goes through this factory, which makes the casts in
        ''' AddiJobCopyRegisterRow and NewiJobCopyRegisterRow valid.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDriJobCopyRegister(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriJobCopyRegister)
        End Function


        ''' <summary>
        ''' The base handler runs first, so handlers on the untyped DataTable event are called
        ''' before the typed event fires. The row is cast to the typed class for the typed handlers.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iJobCopyRegisterRowChanged(Me, New clsDtiJobCopyRegisterRowChangeEventArgs(CType(e.Row, clsDriJobCopyRegister), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iJobCopyRegisterRowChanging(Me, New clsDtiJobCopyRegisterRowChangeEventArgs(CType(e.Row, clsDriJobCopyRegister), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iJobCopyRegisterRowDeleted(Me, New clsDtiJobCopyRegisterRowChangeEventArgs(CType(e.Row, clsDriJobCopyRegister), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iJobCopyRegisterRowDeleting(Me, New clsDtiJobCopyRegisterRowChangeEventArgs(CType(e.Row, clsDriJobCopyRegister), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection rather than marking it Deleted, so no
        ''' pending deletion remains for a later update.
        ''' </summary>
        Public Sub RemoveiJobCopyRegisterRow(ByVal row As clsDriJobCopyRegister)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iJobCopyRegisterRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiJobCopyRegisterRowChangeEventArgs)

    End Class


    Friend Class clsDriJobCopyRegister
        Inherits DataRow

        Private m_dtiJobCopyRegister As clsDtiJobCopyRegister

        ''' <summary>
        ''' Caches the owning table so each accessor can reach its column objects; the builder comes
        ''' only from NewRowFromBuilder, so the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiJobCopyRegister = CType(Me.Table, clsDtiJobCopyRegister)
        End Sub

        Public Property JobCopyRegisterID() As System.Guid
            Get
                ' No DBNull guard is here, unlike the optional columns, because the schema does
                ' not let this column hold DBNull once the row is in the table.
                Return CType(Me(Me.m_dtiJobCopyRegister.JobCopyRegisterIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiJobCopyRegister.JobCopyRegisterIDColumn) = value
            End Set
        End Property

        Public Property JobCopyRegisterFrom() As Decimal
            Get
                Try
                    ' Converting a DBNull value to Decimal throws InvalidCastException, which is
                    ' rethrown as StrongTypingException with the original exception attached as
                    ' the inner exception.
                    Return CType(Me(Me.m_dtiJobCopyRegister.JobCopyRegisterFromColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'JobCopyRegisterFrom' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiJobCopyRegister.JobCopyRegisterFromColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Callers test this before reading JobCopyRegisterFrom to avoid the exception.
        ''' </summary>
        Public Function IsJobCopyRegisterFromNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobCopyRegister.JobCopyRegisterFromColumn)
        End Function

        Public Sub SetJobCopyRegisterFromNull()
            ' Storing DBNull is the only way to clear the value, since the property setter accepts
            ' only a Decimal.
            Me(Me.m_dtiJobCopyRegister.JobCopyRegisterFromColumn) = System.Convert.DBNull
        End Sub

        Public Property JobCopyRegisterTo() As Decimal
            Get
                Try
                    ' Same pattern as JobCopyRegisterFrom: DBNull produces a
                    ' StrongTypingException.
                    Return CType(Me(Me.m_dtiJobCopyRegister.JobCopyRegisterToColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'JobCopyRegisterTo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiJobCopyRegister.JobCopyRegisterToColumn) = value
            End Set
        End Property

        Public Function IsJobCopyRegisterToNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobCopyRegister.JobCopyRegisterToColumn)
        End Function

        Public Sub SetJobCopyRegisterToNull()
            Me(Me.m_dtiJobCopyRegister.JobCopyRegisterToColumn) = System.Convert.DBNull
        End Sub

        Public Property JobCopyRegisterDate() As Date
            Get
                Try
                    ' A Date value cannot hold DBNull, so a missing date surfaces as a
                    ' StrongTypingException rather than a default date.
                    Return CType(Me(Me.m_dtiJobCopyRegister.JobCopyRegisterDateColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'JobCopyRegisterDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiJobCopyRegister.JobCopyRegisterDateColumn) = value
            End Set
        End Property

        Public Function IsJobCopyRegisterDateNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobCopyRegister.JobCopyRegisterDateColumn)
        End Function

        Public Sub SetJobCopyRegisterDateNull()
            ' Clears the date; afterwards IsJobCopyRegisterDateNull returns True and the getter
            ' throws.
            Me(Me.m_dtiJobCopyRegister.JobCopyRegisterDateColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Carries the typed row and the DataRowAction to typed handlers; both values are fixed when
    ''' the instance is created.
    ''' </summary>
    Friend Class clsDtiJobCopyRegisterRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDriJobCopyRegister
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriJobCopyRegister, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriJobCopyRegister
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class


End Class
