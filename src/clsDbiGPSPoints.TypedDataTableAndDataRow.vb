' Defines a typed DataTable for GPS point records, plus the typed DataRow and event-argument
' classes it works with. InitClass builds seven non-nullable columns and caches each DataColumn in
' a field. InitVars rebinds those fields by column name whenever the table is cloned or reattached
' to existing columns. Rows created through NewRow come out as clsDriGPSPoints because
' NewRowFromBuilder is overridden, and each row keeps a reference to its table so its properties
' can index cells through the cached columns. Row change and delete notifications pass through the
' base DataTable handlers first and are then raised again as typed events carrying the typed row
' and its action.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiGPSPoints

    Partial Friend Class clsDtiGPSPoints
        Inherits System.Data.TypedTableBase(Of clsDriGPSPoints)

        ''' <summary>
        ''' Cached column references used by the row properties. InitClass assigns them when it
        ''' creates the columns, and InitVars reassigns them by name from an existing Columns
        ''' collection, so both methods must cover the same seven columns.
        ''' </summary>
        Private m_dcGPSPointsID As System.Data.DataColumn

        Private m_dcGPSPointsDate As System.Data.DataColumn

        Private m_dcGPSPointsLatitude As System.Data.DataColumn

        Private m_dcGPSPointsLongitude As System.Data.DataColumn

        Private m_dcTaskID As System.Data.DataColumn

        Private m_dcItemID As System.Data.DataColumn

        Private m_dcGPSPointsSerialNumber As System.Data.DataColumn

        ''' <summary>
        ''' Raised from OnRowDeleted after the base table has handled the deletion.
        ''' </summary>
        Public Event iGPSPointsRowDeleted As iGPSPointsRowChangeEventHandler

        ''' <summary>
        ''' Appends a row that is already built; it should come from NewiGPSPointsRow, and Rows.Add
        ''' throws if the row already belongs to a table.
        ''' </summary>
        Public Overloads Sub AddiGPSPointsRow(ByVal row As clsDriGPSPoints)
            Me.Rows.Add(row)
            Return
        End Sub

        Public Overloads Function AddiGPSPointsRow(ByVal GPSPointsID As System.Guid, ByVal GPSPointsDate As Date, _
                                                   ByVal GPSPointsLatitude As Decimal, ByVal GPSPointsLongitude As Decimal, ByVal TaskID As System.Guid, ByVal ItemID As Long, ByVal GPSPointsSerialNumber As String) As clsDriGPSPoints
            ' The cast holds because NewRow creates rows through NewRowFromBuilder.
            Dim rowiGPSPointsRow As clsDriGPSPoints = CType(Me.NewRow, clsDriGPSPoints)
            ' Values are placed by position, so their order must match the column order set in
            ' InitClass: ID, date, latitude, longitude, task, item, serial number. For example, an
            ' ItemID of 42 lands in the sixth slot, which is the Long column.
            Dim columnValuesArray() As Object = New Object() {GPSPointsID, GPSPointsDate, GPSPointsLatitude, GPSPointsLongitude, TaskID, ItemID, GPSPointsSerialNumber}
            rowiGPSPointsRow.ItemArray = columnValuesArray
            ' Adding runs the table's constraint checks, so a value that breaks a column rule
            ' makes this call throw and leaves the row detached.
            Me.Rows.Add(rowiGPSPointsRow)
            Return rowiGPSPointsRow
        End Function

        ''' <summary>
        ''' The base Clone builds a new instance through CreateInstance and copies the schema;
        ''' InitVars then rebinds the clone's cached column fields by name to columns in the clone's
        ''' own Columns collection.
        ''' </summary>
        Public Overrides Function Clone() As System.Data.DataTable
            Dim iGPSPointsDataTable As clsDtiGPSPoints = CType(MyBase.Clone, clsDtiGPSPoints)
            iGPSPointsDataTable.InitVars()
            Return iGPSPointsDataTable
        End Function

        ''' <summary>
        ''' Factory the base class uses whenever it needs a new table of this exact type, as Clone
        ''' does.
        ''' </summary>
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New clsDtiGPSPoints()
        End Function

        ''' <summary>
        ''' Rebinds every cached column field from Columns by name. A name that is not present
        ''' leaves its field Nothing, and row properties that use that field then fail. The owning
        ''' DataSet calls this after cloning or reattaching the table.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcGPSPointsID = MyBase.Columns("GPSPointsID")
            Me.m_dcGPSPointsDate = MyBase.Columns("GPSPointsDate")
            Me.m_dcGPSPointsLatitude = MyBase.Columns("GPSPointsLatitude")
            Me.m_dcGPSPointsLongitude = MyBase.Columns("GPSPointsLongitude")
            Me.m_dcTaskID = MyBase.Columns("TaskID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcGPSPointsSerialNumber = MyBase.Columns("GPSPointsSerialNumber")
            Return
        End Sub

        ''' <summary>
        ''' Builds the schema from scratch for a new table: each column is created as an XML element
        ''' mapping with no expression, marked non-nullable, then added. The order of the adds fixes
        ''' the positions that AddiGPSPointsRow relies on.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcGPSPointsID = New System.Data.DataColumn("GPSPointsID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcGPSPointsID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGPSPointsID)
            Me.m_dcGPSPointsDate = New System.Data.DataColumn("GPSPointsDate", GetType(Date), Nothing, System.Data.MappingType.Element)
            Me.m_dcGPSPointsDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGPSPointsDate)
            Me.m_dcGPSPointsLatitude = New System.Data.DataColumn("GPSPointsLatitude", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcGPSPointsLatitude.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGPSPointsLatitude)
            Me.m_dcGPSPointsLongitude = New System.Data.DataColumn("GPSPointsLongitude", GetType(Decimal), Nothing, System.Data.MappingType.Element)
            Me.m_dcGPSPointsLongitude.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGPSPointsLongitude)
            Me.m_dcTaskID = New System.Data.DataColumn("TaskID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcTaskID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTaskID)
            Me.m_dcItemID = New System.Data.DataColumn("ItemID", GetType(Long), Nothing, System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcGPSPointsSerialNumber = New System.Data.DataColumn("GPSPointsSerialNumber", GetType(String), Nothing, System.Data.MappingType.Element)
            Me.m_dcGPSPointsSerialNumber.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcGPSPointsSerialNumber)
            Return
        End Sub

        ''' <summary>
        ''' The returned row is detached and its cells hold DBNull until they are set, so reading a
        ''' property such as GPSPointsDate before assigning it fails in the cast.
        ''' </summary>
        Public Function NewiGPSPointsRow() As clsDriGPSPoints
            Return CType(Me.NewRow, clsDriGPSPoints)
        End Function

        ''' <summary>
        ''' DataTable.NewRow calls this, so every row this table creates is a clsDriGPSPoints and
        ''' the casts in this class succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDriGPSPoints(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it creates typed arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriGPSPoints)
        End Function

        ''' <summary>
        ''' The base handler runs first, so the untyped RowChanged event fires before the typed one.
        ''' iGPSPointsRowChangedEvent is the event's hidden backing delegate; testing it skips
        ''' building the argument object when no handler is attached.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.iGPSPointsRowChangedEvent) Is Nothing) Then
                RaiseEvent iGPSPointsRowChanged(Me, New clsDtiGPSPointsRowChangeEventArgs(CType(e.Row, clsDriGPSPoints), e.Action))
            End If
            Return
        End Sub

        ''' <summary>
        ''' Same pattern as OnRowChanged, but it runs before the change is applied, so an exception
        ''' from a handler propagates out of the change that triggered it.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iGPSPointsRowChangingEvent) Is Nothing) Then
                RaiseEvent iGPSPointsRowChanging(Me, New clsDtiGPSPointsRowChangeEventArgs(CType(e.Row, clsDriGPSPoints), e.Action))
            End If
            Return
        End Sub

        ''' <summary>
        ''' The row is already marked deleted here, so handlers that read e.Row's current values
        ''' through the typed properties get a DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iGPSPointsRowDeletedEvent) Is Nothing) Then
                RaiseEvent iGPSPointsRowDeleted(Me, New clsDtiGPSPointsRowChangeEventArgs(CType(e.Row, clsDriGPSPoints), e.Action))
            End If
            Return
        End Sub

        ''' <summary>
        ''' Fires before deletion, while the row's current values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iGPSPointsRowDeletingEvent) Is Nothing) Then
                RaiseEvent iGPSPointsRowDeleting(Me, New clsDtiGPSPointsRowChangeEventArgs(CType(e.Row, clsDriGPSPoints), e.Action))
            End If
            Return
        End Sub

        ''' <summary>
        ''' Rows.Remove deletes and detaches the row at once, like Delete followed by AcceptChanges,
        ''' so no deleted row remains in the table for change tracking to report.
        ''' </summary>
        Public Sub RemoveiGPSPointsRow(ByVal row As clsDriGPSPoints)
            Me.Rows.Remove(row)
            Return
        End Sub

        ''' <summary>
        ''' Signature shared by the typed row events; e carries the row already cast to
        ''' clsDriGPSPoints together with the DataRowAction.
        ''' </summary>
        Public Delegate Sub iGPSPointsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiGPSPointsRowChangeEventArgs)
    End Class

    ''' <summary>
    ''' Typed row whose properties read and write cells through the owning table's cached column
    ''' objects.
    ''' </summary>
    Friend Class clsDriGPSPoints
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Owning table, cast once in the constructor; the cast works because clsDtiGPSPoints
        ''' creates these rows in NewRowFromBuilder.
        ''' </summary>
        Private m_dtiGPSPoints As clsDtiGPSPoints

        ''' <summary>
        ''' The builder ties the row to its table before this body runs, which is why Me.Table is
        ''' already set here.
        ''' </summary>
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiGPSPoints = CType(Me.Table, clsDtiGPSPoints)
            Return
        End Sub

        ''' <summary>
        ''' Falls back to the Guid's default value only when the indexer returns Nothing; any other
        ''' non-Guid cell content fails in the cast.
        ''' </summary>
        Public Property GPSPointsID As System.Guid
            Get
                Dim value As Object = Me(Me.m_dtiGPSPoints.GPSPointsIDColumn)
                If ((value Is Nothing) = False) Then
                    Return CType(value, System.Guid)
                End If
                Return CType(Nothing, System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiGPSPoints.GPSPointsIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the Guid properties there is no fallback, so the cast throws if the cell holds
        ''' DBNull, as it does on a fresh row before assignment.
        ''' </summary>
        Public Property GPSPointsDate As Date
            Get
                Return CType(Me(Me.m_dtiGPSPoints.GPSPointsDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiGPSPoints.GPSPointsDateColumn) = value
            End Set
        End Property

        Public Property GPSPointsLatitude As Decimal
            Get
                Return CType(Me(Me.m_dtiGPSPoints.GPSPointsLatitudeColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiGPSPoints.GPSPointsLatitudeColumn) = value
            End Set
        End Property

        Public Property GPSPointsLongitude As Decimal
            Get
                Return CType(Me(Me.m_dtiGPSPoints.GPSPointsLongitudeColumn), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiGPSPoints.GPSPointsLongitudeColumn) = value
            End Set
        End Property

        Public Property TaskID As System.Guid
            Get
                Dim value As Object = Me(Me.m_dtiGPSPoints.TaskIDColumn)
                If ((value Is Nothing) = False) Then
                    Return CType(value, System.Guid)
                End If
                Return CType(Nothing, System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiGPSPoints.TaskIDColumn) = value
            End Set
        End Property

        Public Property ItemID As Long
            Get
                Return CType(Me(Me.m_dtiGPSPoints.ItemIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiGPSPoints.ItemIDColumn) = value
            End Set
        End Property

        Public Property GPSPointsSerialNumber As String
            Get
                Return CType(Me(Me.m_dtiGPSPoints.GPSPointsSerialNumberColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiGPSPoints.GPSPointsSerialNumberColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the typed row and the action that triggered the event; the table's On... overrides
    ''' build a new one for each event they raise.
    ''' </summary>
    Friend Class clsDtiGPSPointsRowChangeEventArgs
        Inherits System.EventArgs

        Private eventRow As clsDriGPSPoints

        Private eventAction As System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriGPSPoints, ByVal action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
            Return
        End Sub

        Public ReadOnly Property Row As clsDriGPSPoints
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
