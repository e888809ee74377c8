' Defines the typed table, row and event-argument types behind the error-logging DataSet. The
' table has four required columns: LogId and UserID as Int64, LogDescription as Int32 and LogDate
' as DateTime. The column fields are created by InitClass for a new table, or found by name
' through InitVars when the columns were built elsewhere, as by cloning, deserialization or the
' owning set's Merge. Each row caches its table so that its properties reach those fields, and the
' table rewraps each base row event as a typed event.
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbxErrorLogging

    Partial Friend Class clsDtxErrorLogging
        Inherits TypedTableBase(Of clsDrxErrorLogging)

        ''' <summary>
        ''' Column fields used by the typed row properties; they are Nothing until InitClass or
        ''' InitVars has run.
        ''' </summary>
        Private m_dcLogId As DataColumn

        Private m_dcLogDescription As DataColumn

        Private m_dcLogDate As DataColumn

        Private m_dcUserID As DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "xErrorLogging"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies settings but no columns; the owning DataSet later merges the columns in and calls
        ''' InitVars. The source table must belong to a DataSet, because its DataSet is read below.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are set only when they differ from the source's
            ' DataSet; otherwise they are left to come from the set this table joins. Locale is
            ' compared by its culture name.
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

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the columns from info, so the fields are bound by name
            ' afterwards.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property LogIdColumn() As DataColumn
            Get
                Return Me.m_dcLogId
            End Get
        End Property

        Public ReadOnly Property LogDescriptionColumn() As DataColumn
            Get
                Return Me.m_dcLogDescription
            End Get
        End Property

        Public ReadOnly Property LogDateColumn() As DataColumn
            Get
                Return Me.m_dcLogDate
            End Get
        End Property

        Public ReadOnly Property UserIDColumn() As DataColumn
            Get
                Return Me.m_dcUserID
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                ' Counts rows marked deleted as well, until changes are accepted.
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrxErrorLogging
            Get
                ' An index outside 0 to Count-1 fails in the Rows indexer.
                Return CType(Me.Rows(index), clsDrxErrorLogging)
            End Get
        End Property

        Public Event xErrorLoggingRowChanging As xErrorLoggingRowChangeEventHandler

        Public Event xErrorLoggingRowChanged As xErrorLoggingRowChangeEventHandler

        Public Event xErrorLoggingRowDeleting As xErrorLoggingRowChangeEventHandler

        Public Event xErrorLoggingRowDeleted As xErrorLoggingRowChangeEventHandler

        Public Overloads Sub AddxErrorLoggingRow(ByVal row As clsDrxErrorLogging)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values fill ItemArray in the column order set by InitClass: LogId, LogDescription,
        ''' LogDate, UserID. All four are required, because no column allows nulls.
        ''' </summary>
        Public Overloads Function AddxErrorLoggingRow(ByVal LogId As Long, ByVal LogDescription As Integer, ByVal LogDate As Date, ByVal UserID As Long) As clsDrxErrorLogging
            Dim rowclsDrxErrorLogging As clsDrxErrorLogging = CType(Me.NewRow, clsDrxErrorLogging)
            Dim columnValuesArray() As Object = New Object() {LogId, LogDescription, LogDate, UserID}
            rowclsDrxErrorLogging.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrxErrorLogging)
            Return rowclsDrxErrorLogging
        End Function

        Public Overrides Function Clone() As DataTable
            ' The clone is a new instance with its own columns, so the fields are looked up again
            ' by name.
            Dim cln As clsDtxErrorLogging = CType(MyBase.Clone, clsDtxErrorLogging)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            ' Lets the base class create new instances of this typed table, as Clone does.
            Return New clsDtxErrorLogging()
        End Function

        Friend Sub InitVars()
            ' A missing column yields Nothing, leaving that field empty.
            Me.m_dcLogId = MyBase.Columns("LogId")
            Me.m_dcLogDescription = MyBase.Columns("LogDescription")
            Me.m_dcLogDate = MyBase.Columns("LogDate")
            Me.m_dcUserID = MyBase.Columns("UserID")
        End Sub

        Private Sub InitClass()
            ' Every column is required, and the order of the Add calls fixes the ItemArray order
            ' that AddxErrorLoggingRow relies on.
            Me.m_dcLogId = New DataColumn("LogId", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogId.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogId)
            Me.m_dcLogDescription = New DataColumn("LogDescription", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogDescription.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogDescription)
            Me.m_dcLogDate = New DataColumn("LogDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            Me.m_dcLogDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLogDate)
            Me.m_dcUserID = New DataColumn("UserID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            Me.m_dcUserID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUserID)
        End Sub

        Public Function NewxErrorLoggingRow() As clsDrxErrorLogging
            ' The row comes back detached and typed because NewRowFromBuilder is overridden.
            Return CType(Me.NewRow, clsDrxErrorLogging)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrxErrorLogging(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrxErrorLogging)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' Base handlers run first; typed handlers then receive the same row and action.
            MyBase.OnRowChanged(e)
            RaiseEvent xErrorLoggingRowChanged(Me, New clsDtxErrorLoggingRowChangeEventArgs(CType(e.Row, clsDrxErrorLogging), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xErrorLoggingRowChanging(Me, New clsDtxErrorLoggingRowChangeEventArgs(CType(e.Row, clsDrxErrorLogging), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xErrorLoggingRowDeleted(Me, New clsDtxErrorLoggingRowChangeEventArgs(CType(e.Row, clsDrxErrorLogging), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xErrorLoggingRowDeleting(Me, New clsDtxErrorLoggingRowChangeEventArgs(CType(e.Row, clsDrxErrorLogging), e.Action))
        End Sub

        Public Sub RemovexErrorLoggingRow(ByVal row As clsDrxErrorLogging)
            ' Removes the row from the collection outright rather than marking it deleted.
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub xErrorLoggingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxErrorLoggingRowChangeEventArgs)
    End Class

    Friend Class clsDrxErrorLogging
        Inherits DataRow

        ''' <summary>
        ''' Owning table, cached so that each property can reach its column field directly.
        ''' </summary>
        Private m_dtxErrorLogging As clsDtxErrorLogging

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxErrorLogging = CType(Me.Table, clsDtxErrorLogging)
        End Sub

        Public Property LogId() As Long
            Get
                ' A new row's columns start as DBNull, and casting DBNull to Long fails, so set
                ' every property before reading it.
                Return CType(Me(Me.m_dtxErrorLogging.LogIdColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxErrorLogging.LogIdColumn) = value
            End Set
        End Property

        Public Property LogDescription() As Integer
            Get
                Return CType(Me(Me.m_dtxErrorLogging.LogDescriptionColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxErrorLogging.LogDescriptionColumn) = value
            End Set
        End Property

        Public Property LogDate() As Date
            Get
                Return CType(Me(Me.m_dtxErrorLogging.LogDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtxErrorLogging.LogDateColumn) = value
            End Set
        End Property

        Public Property UserID() As Long
            Get
                Return CType(Me(Me.m_dtxErrorLogging.UserIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxErrorLogging.UserIDColumn) = value
            End Set
        End Property
    End Class

    Friend Class clsDtxErrorLoggingRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrxErrorLogging

        Private eventAction As DataRowAction

        ''' <summary>
        ''' Holds the row and the action passed to the typed row events; neither can be changed
        ''' afterwards.
        ''' </summary>
        Public Sub New(ByVal row As clsDrxErrorLogging, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxErrorLogging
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
