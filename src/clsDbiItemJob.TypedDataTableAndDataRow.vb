' A strongly typed DataTable and DataRow pair for item-job records, with eight columns: a required
' Guid ItemJobID and seven nullable decimal, integer and string columns. The table keeps its
' DataColumn objects in fields, set either by InitClass, which creates and adds the columns, or by
' InitVars, which looks them up by name in an existing schema. NewRowFromBuilder makes every row a
' clsDriItemJob, which keeps a reference to its table to reach the columns. The table's row events
' are raised again as typed events carrying a clsDtiItemJobRowChangeEventArgs.
Partial Friend NotInheritable Class clsDbiItemJob
    Partial Friend Class clsDtiItemJob
        Inherits TypedTableBase(Of clsDriItemJob)

        ''' <summary>
        ''' Cached column objects. They must be the instances held in this table's own Columns
        ''' collection, which is why Clone rebinds them through InitVars.
        ''' </summary>
        Private m_dcItemJobID As DataColumn
        Private m_dcInventoryRemoveID As DataColumn
        Private m_dcJobID As DataColumn
        Private m_dcInventoryRemoveQuantity As DataColumn
        Private m_dcInventoryRemoveJobNo As DataColumn
        Private m_dcSerialNumber As DataColumn
        Private m_dcItemID As DataColumn
        Private m_dcInventoryID As DataColumn

        ''' <summary>
        ''' Casts the row at the given position. The Rows collection throws for an index outside 0
        ''' to Count - 1. The cast succeeds because NewRowFromBuilder makes every row of this table
        ''' a clsDriItemJob.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriItemJob
            Get
                Return CType(Me.Rows(index), clsDriItemJob)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of RowChanging, RowChanged, RowDeleting and RowDeleted, raised by the
        ''' overrides further down after the base handlers have run.
        ''' </summary>
        Public Event iItemJobRowChanging As iItemJobRowChangeEventHandler
        Public Event iItemJobRowChanged As iItemJobRowChangeEventHandler
        Public Event iItemJobRowDeleting As iItemJobRowChangeEventHandler
        Public Event iItemJobRowDeleted As iItemJobRowChangeEventHandler

        ''' <summary>
        ''' The row must come from NewiItemJobRow on this same table and must not have been added
        ''' yet. Rows.Add rejects a row that belongs to another table or is already in this one.
        ''' </summary>
        Public Overloads Sub AddiItemJobRow(ByVal row As clsDriItemJob)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddiItemJobRow(ByVal ItemJobID As Guid, ByVal InventoryRemoveID As Decimal, ByVal JobID As Decimal, ByVal InventoryRemoveQuantity As Integer, ByVal InventoryRemoveJobNo As String, ByVal SerialNumber As String, ByVal ItemID As Decimal, ByVal InventoryID As Decimal) As clsDriItemJob
            Dim rowiItemJobRow As clsDriItemJob = CType(Me.NewRow, clsDriItemJob)
            ' ItemArray assigns values by position, so this order must match the order in which
            ' InitClass adds the columns: ItemJobID at ordinal 0 through InventoryID at ordinal 7.
            ' If JobID and ItemID were swapped here, the row would take the swapped values with no
            ' error, because both are Decimal.
            Dim columnValuesArray() As Object = New Object() {ItemJobID, InventoryRemoveID, JobID, InventoryRemoveQuantity, InventoryRemoveJobNo, SerialNumber, ItemID, InventoryID}
            rowiItemJobRow.ItemArray = columnValuesArray
            ' Adding the row raises the changing and changed events with action Add, so typed
            ' handlers see the new row before this method returns it.
            Me.Rows.Add(rowiItemJobRow)
            Return rowiItemJobRow
        End Function

        Public Overrides Function Clone() As DataTable
            ' The base Clone builds the copy through CreateInstance and copies the schema, but the
            ' copy's column fields start as Nothing. InitVars points them at the copied columns,
            ' so the cloned table's rows resolve columns in their own table.
            Dim cln As clsDtiItemJob = CType(MyBase.Clone, clsDtiItemJob)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtiItemJob()
        End Function

        ''' <summary>
        ''' Looks each column up by name. A name the schema lacks leaves that field Nothing, because
        ''' the Columns indexer returns Nothing for an unknown name.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcItemJobID = MyBase.Columns("ItemJobID")
            Me.m_dcInventoryRemoveID = MyBase.Columns("InventoryRemoveID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcInventoryRemoveQuantity = MyBase.Columns("InventoryRemoveQuantity")
            Me.m_dcInventoryRemoveJobNo = MyBase.Columns("InventoryRemoveJobNo")
            Me.m_dcSerialNumber = MyBase.Columns("SerialNumber")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
        End Sub

        ''' <summary>
        ''' The order of the Add calls fixes each column's ordinal, and AddiItemJobRow relies on
        ''' that order.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcItemJobID = New DataColumn("ItemJobID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            ' ItemJobID is the only column that rejects DBNull. The seven other columns accept it,
            ' which is why their row accessors carry null checks.
            Me.m_dcItemJobID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemJobID)
            Me.m_dcInventoryRemoveID = New DataColumn("InventoryRemoveID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryRemoveID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcInventoryRemoveID)
            Me.m_dcJobID = New DataColumn("JobID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcJobID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcJobID)
            Me.m_dcInventoryRemoveQuantity = New DataColumn("InventoryRemoveQuantity", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryRemoveQuantity.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcInventoryRemoveQuantity)
            Me.m_dcInventoryRemoveJobNo = New DataColumn("InventoryRemoveJobNo", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryRemoveJobNo.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcInventoryRemoveJobNo)
            Me.m_dcSerialNumber = New DataColumn("SerialNumber", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcSerialNumber.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcSerialNumber)
            Me.m_dcItemID = New DataColumn("ItemID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcInventoryID = New DataColumn("InventoryID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcInventoryID.AllowDBNull = True
            MyBase.Columns.Add(Me.m_dcInventoryID)
        End Sub

        ''' <summary>
        ''' NewRow creates a detached row with this table's schema. It still has to go through
        ''' AddiItemJobRow to become part of Rows.
        ''' </summary>
        Public Function NewiItemJobRow() As clsDriItemJob
            Return CType(Me.NewRow, clsDriItemJob)
        End Function

        ''' <summary>
        ''' NewRow calls this override to build each row, so every row the table creates is a
        ''' clsDriItemJob.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDriItemJob(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriItemJob)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' Base handlers run first, then typed subscribers get the same row and action, with
            ' the row already cast.
            MyBase.OnRowChanged(e)
            RaiseEvent iItemJobRowChanged(Me, New clsDtiItemJobRowChangeEventArgs(CType(e.Row, clsDriItemJob), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iItemJobRowChanging(Me, New clsDtiItemJobRowChangeEventArgs(CType(e.Row, clsDriItemJob), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iItemJobRowDeleted(Me, New clsDtiItemJobRowChangeEventArgs(CType(e.Row, clsDriItemJob), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iItemJobRowDeleting(Me, New clsDtiItemJobRowChangeEventArgs(CType(e.Row, clsDriItemJob), e.Action))
        End Sub

        Public Sub RemoveiItemJobRow(ByVal row As clsDriItemJob)
            ' Rows.Remove takes the row out of the collection entirely instead of leaving it in
            ' the Deleted state that Delete would leave, so no pending deletion remains for a
            ' later update.
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iItemJobRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiItemJobRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriItemJob
        Inherits DataRow

        ''' <summary>
        ''' Owning table, captured once at construction. The builder has already tied the row to
        ''' that table, and every accessor reaches its column through this reference.
        ''' </summary>
        Private m_dtiItemJob As clsDtiItemJob

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiItemJob = CType(Me.Table, clsDtiItemJob)
        End Sub

        Public Property ItemJobID() As System.Guid
            Get
                ' No DBNull guard here, because ItemJobID cannot hold DBNull. Reading an unset
                ' value still fails in the cast.
                Return CType(Me(Me.m_dtiItemJob.ItemJobIDColumn), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiItemJob.ItemJobIDColumn) = value
            End Set
        End Property

        Public Property InventoryRemoveID() As Decimal
            Get
                ' A DBNull in this column makes the Decimal cast throw InvalidCastException. The
                ' Catch rethrows it as a StrongTypingException with the original as inner
                ' exception. Callers avoid this by checking IsInventoryRemoveIDNull first.
                Try
                    Return CType(Me(Me.m_dtiItemJob.InventoryRemoveIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItemJob.InventoryRemoveIDColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveIDNull() As Boolean
            ' Tests the stored value without casting, so it is safe to call before the typed
            ' getter.
            Return Me.IsNull(Me.m_dtiItemJob.InventoryRemoveIDColumn)
        End Function

        Public Sub SetInventoryRemoveIDNull()
            ' Writes DBNull.Value. This is the only way to clear the column, because the typed
            ' setter takes a non-nullable Decimal.
            Me(Me.m_dtiItemJob.InventoryRemoveIDColumn) = System.Convert.DBNull
        End Sub

        Public Property JobID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiItemJob.JobIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'JobID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItemJob.JobIDColumn) = value
            End Set
        End Property

        Public Function IsJobIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.JobIDColumn)
        End Function

        Public Sub SetJobIDNull()
            Me(Me.m_dtiItemJob.JobIDColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryRemoveQuantity() As Integer
            Get
                Try
                    ' InventoryRemoveQuantity follows the same pattern, with an Integer cast.
                    Return CType(Me(Me.m_dtiItemJob.InventoryRemoveQuantityColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveQuantity' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiItemJob.InventoryRemoveQuantityColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveQuantityNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.InventoryRemoveQuantityColumn)
        End Function

        Public Sub SetInventoryRemoveQuantityNull()
            Me(Me.m_dtiItemJob.InventoryRemoveQuantityColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryRemoveJobNo() As String
            Get
                Try
                    ' A string getter still throws on DBNull, because converting DBNull to String
                    ' fails. A null column therefore never comes back as Nothing or an empty
                    ' string.
                    Return CType(Me(Me.m_dtiItemJob.InventoryRemoveJobNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryRemoveJobNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                ' Setting Nothing here stores Nothing rather than DBNull; DataRow converts it to
                ' DBNull. Use SetInventoryRemoveJobNoNull to mark the column null explicitly.
                Me(Me.m_dtiItemJob.InventoryRemoveJobNoColumn) = value
            End Set
        End Property

        Public Function IsInventoryRemoveJobNoNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.InventoryRemoveJobNoColumn)
        End Function

        Public Sub SetInventoryRemoveJobNoNull()
            Me(Me.m_dtiItemJob.InventoryRemoveJobNoColumn) = System.Convert.DBNull
        End Sub

        Public Property SerialNumber() As String
            Get
                Try
                    ' SerialNumber uses the same DBNull-to-exception pattern as
                    ' InventoryRemoveJobNo.
                    Return CType(Me(Me.m_dtiItemJob.SerialNumberColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'SerialNumber' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiItemJob.SerialNumberColumn) = value
            End Set
        End Property

        Public Function IsSerialNumberNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.SerialNumberColumn)
        End Function

        Public Sub SetSerialNumberNull()
            Me(Me.m_dtiItemJob.SerialNumberColumn) = System.Convert.DBNull
        End Sub

        Public Property ItemID() As Decimal
            Get
                Try
                    ' ItemID and InventoryID repeat the guarded Decimal pattern. Check
                    ' IsItemIDNull or IsInventoryIDNull before reading.
                    Return CType(Me(Me.m_dtiItemJob.ItemIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'ItemID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItemJob.ItemIDColumn) = value
            End Set
        End Property

        Public Function IsItemIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.ItemIDColumn)
        End Function

        Public Sub SetItemIDNull()
            Me(Me.m_dtiItemJob.ItemIDColumn) = System.Convert.DBNull
        End Sub

        Public Property InventoryID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiItemJob.InventoryIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiItemJob.InventoryIDColumn) = value
            End Set
        End Property

        Public Function IsInventoryIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiItemJob.InventoryIDColumn)
        End Function

        Public Sub SetInventoryIDNull()
            Me(Me.m_dtiItemJob.InventoryIDColumn) = System.Convert.DBNull
        End Sub

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiItemJobRowChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Row and action passed on unchanged from the DataRowChangeEventArgs. The action tells
        ''' handlers whether the event came from an add, a change, a delete or a commit.
        ''' </summary>
        Private eventRow As clsDriItemJob
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriItemJob, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriItemJob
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
