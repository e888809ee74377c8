' Defines a strongly typed table of sale-order rows and its row type, so callers read and write
' the eight order fields as Long, String, Date and Boolean values instead of untyped objects. The
' table class caches one DataColumn per field. The row class keeps a reference to its owning table
' and reaches each value through those cached columns. Rows are created through NewRowFromBuilder,
' which the DataTable machinery calls from NewRow. Row change and delete notifications are
' re-raised as typed events carrying a clsDtiSaleOrderRowChangeEventArgs. The column fields must
' be rebound with InitVars whenever the table is rebuilt, as after Clone.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiSaleOrder
    Partial Friend Class clsDtiSaleOrder
        Inherits Global.System.Data.TypedTableBase(Of clsDriSaleOrder)

        ''' <summary>
        ''' Cached column references, filled by InitClass when the columns are first created or by
        ''' InitVars when they are looked up by name; every row property depends on them being
        ''' current.
        ''' </summary>
        Private m_dcSaleOrderID As Global.System.Data.DataColumn

        Private m_dcSaleOrderNo As Global.System.Data.DataColumn

        Private m_dciCustomerCompanyID As Global.System.Data.DataColumn

        Private m_dcSaleOrderDate As Global.System.Data.DataColumn

        Private m_dcSaleOrderDeliveryNote As Global.System.Data.DataColumn

        Private m_dcSaleOrderGeneralNote As Global.System.Data.DataColumn

        Private m_dcSaleOrderIsClosed As Global.System.Data.DataColumn

        Private m_dcSaleOrderIsInactive As Global.System.Data.DataColumn

        ''' <summary>
        ''' Raised after the base DataTable has finished handling a deletion, with the row already
        ''' cast to clsDriSaleOrder.
        ''' </summary>
        Public Event iSaleOrderRowDeleted As iSaleOrderRowChangeEventHandler

        ''' <summary>
        ''' The row should come from this table's NewRow or NewiSaleOrderRow, since
        ''' DataRowCollection.Add rejects a row that belongs to another table.
        ''' </summary>
        Public Overloads Sub AddiSaleOrderRow(ByVal row As clsDriSaleOrder)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddiSaleOrderRow( _
                    ByVal SaleOrderID As Long, _
                    ByVal SaleOrderNo As String, _
                    ByVal iCustomerCompanyID As Long, _
                    ByVal SaleOrderDate As Date, _
                    ByVal SaleOrderDeliveryNote As String, _
                    ByVal SaleOrderGeneralNote As String, _
                    ByVal SaleOrderIsClosed As Boolean, _
                    ByVal SaleOrderIsInactive As Boolean) As clsDriSaleOrder
            ' Values are assigned by position through ItemArray, so this array must follow the
            ' order in which InitClass adds the columns: ID, number, customer ID, date, delivery
            ' note, general note, closed flag, inactive flag. Reordering either place alone puts
            ' values in the wrong columns or fails type conversion.
            Dim rowiSaleOrderRow As clsDriSaleOrder = CType(Me.NewRow, clsDriSaleOrder)
            Dim columnValuesArray() As Object = New Object() {SaleOrderID, SaleOrderNo, iCustomerCompanyID, SaleOrderDate, SaleOrderDeliveryNote, SaleOrderGeneralNote, SaleOrderIsClosed, SaleOrderIsInactive}
            rowiSaleOrderRow.ItemArray = columnValuesArray
            ' The row is added only after every value is set, so constraint checks see a complete
            ' row; a duplicate or invalid value makes Add throw, and the row stays detached.
            Me.Rows.Add(rowiSaleOrderRow)
            Return rowiSaleOrderRow
        End Function

        ''' <summary>
        ''' MyBase.Clone copies the schema into a fresh instance made by CreateInstance, but that
        ''' instance's cached column fields are still empty, so InitVars rebinds them by name before
        ''' the clone is returned.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiSaleOrder = CType(MyBase.Clone, clsDtiSaleOrder)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base DataTable's clone and copy operations produce this typed class instead of
        ''' a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiSaleOrder
        End Function

        ''' <summary>
        ''' Rebinds the cached fields by name from the existing Columns collection; a name that is
        ''' not present leaves its field Nothing, and any row property that uses that field then
        ''' fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcSaleOrderID = MyBase.Columns("SaleOrderID")
            Me.m_dcSaleOrderNo = MyBase.Columns("SaleOrderNo")
            Me.m_dciCustomerCompanyID = MyBase.Columns("iCustomerCompanyID")
            Me.m_dcSaleOrderDate = MyBase.Columns("SaleOrderDate")
            Me.m_dcSaleOrderDeliveryNote = MyBase.Columns("SaleOrderDeliveryNote")
            Me.m_dcSaleOrderGeneralNote = MyBase.Columns("SaleOrderGeneralNote")
            Me.m_dcSaleOrderIsClosed = MyBase.Columns("SaleOrderIsClosed")
            Me.m_dcSaleOrderIsInactive = MyBase.Columns("SaleOrderIsInactive")
        End Sub

        ''' <summary>
        ''' Creates the eight columns in their fixed order and sets AllowDBNull to False on each
        ''' one, so a new row needs every value set, including both notes and both flags, before it
        ''' can be added.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcSaleOrderID = New Global.System.Data.DataColumn("SaleOrderID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderID)
            Me.m_dcSaleOrderNo = New Global.System.Data.DataColumn("SaleOrderNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderNo.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderNo)
            Me.m_dciCustomerCompanyID = New Global.System.Data.DataColumn("iCustomerCompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dciCustomerCompanyID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dciCustomerCompanyID)
            Me.m_dcSaleOrderDate = New Global.System.Data.DataColumn("SaleOrderDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderDate)
            Me.m_dcSaleOrderDeliveryNote = New Global.System.Data.DataColumn("SaleOrderDeliveryNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderDeliveryNote.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderDeliveryNote)
            Me.m_dcSaleOrderGeneralNote = New Global.System.Data.DataColumn("SaleOrderGeneralNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderGeneralNote.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderGeneralNote)
            Me.m_dcSaleOrderIsClosed = New Global.System.Data.DataColumn("SaleOrderIsClosed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderIsClosed.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderIsClosed)
            Me.m_dcSaleOrderIsInactive = New Global.System.Data.DataColumn("SaleOrderIsInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderIsInactive.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderIsInactive)
        End Sub

        ''' <summary>
        ''' Typed wrapper over NewRow; the returned row stays detached until it is passed to
        ''' AddiSaleOrderRow.
        ''' </summary>
        Public Function NewiSaleOrderRow() As clsDriSaleOrder
            Return CType(Me.NewRow, clsDriSaleOrder)
        End Function

        ''' <summary>
        ''' The base table calls this whenever it creates a row, which is how NewRow returns
        ''' clsDriSaleOrder instances and why the typed casts in the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriSaleOrder(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class this table holds.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriSaleOrder)
        End Function

        ''' <summary>
        ''' The base handler runs first, so ordinary RowChanged subscribers are notified before the
        ''' typed event is raised; the other three overrides follow the same order.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iSaleOrderRowChanged(Me, New clsDtiSaleOrderRowChangeEventArgs(CType(e.Row, clsDriSaleOrder), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the change is committed, so typed subscribers see the pending row and the
        ''' action that is about to happen.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iSaleOrderRowChanging(Me, New clsDtiSaleOrderRowChangeEventArgs(CType(e.Row, clsDriSaleOrder), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iSaleOrderRowDeleted(Me, New clsDtiSaleOrderRowChangeEventArgs(CType(e.Row, clsDriSaleOrder), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iSaleOrderRowDeleting(Me, New clsDtiSaleOrderRowChangeEventArgs(CType(e.Row, clsDriSaleOrder), e.Action))
        End Sub

        ''' <summary>
        ''' DataRowCollection.Remove acts like Delete followed by AcceptChanges, so no pending
        ''' deletion remains on the row afterwards.
        ''' </summary>
        Public Sub RemoveiSaleOrderRow(ByVal row As clsDriSaleOrder)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler shape for the typed row events, with the typed arguments as the second
        ''' parameter.
        ''' </summary>
        Public Delegate Sub iSaleOrderRowChangeEventHandler(ByVal sender As Object, _
                    ByVal e As clsDtiSaleOrderRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Each property reads or writes the underlying DataRow value through the column that the
    ''' owning table has cached.
    ''' </summary>
    Friend Class clsDriSaleOrder
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Captured once at construction; every property goes through it to find its column.
        ''' </summary>
        Private m_dtiSaleOrder As clsDtiSaleOrder

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' When the row is built through NewRowFromBuilder, Table is a clsDtiSaleOrder, so this
            ' cast succeeds.
            Me.m_dtiSaleOrder = CType(Me.Table, clsDtiSaleOrder)
        End Sub

        Public Property SaleOrderID() As Long
            Get
                ' If the column still holds DBNull, as in a fresh row from NewRow whose value was
                ' never set, this conversion throws instead of returning zero; the same applies to
                ' the other value-type getters.
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' Writing through the DataRow indexer applies the column's type and AllowDBNull
                ' rule, and for an attached row it triggers the table's change events and so the
                ' typed ones.
                Me(Me.m_dtiSaleOrder.SaleOrderIDColumn) = value
            End Set
        End Property

        Public Property SaleOrderNo() As String
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiSaleOrder.SaleOrderNoColumn) = value
            End Set
        End Property

        Public Property iCustomerCompanyID() As Long
            Get
                Return CType(Me(Me.m_dtiSaleOrder.iCustomerCompanyIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiSaleOrder.iCustomerCompanyIDColumn) = value
            End Set
        End Property

        Public Property SaleOrderDate() As Date
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiSaleOrder.SaleOrderDateColumn) = value
            End Set
        End Property

        Public Property SaleOrderDeliveryNote() As String
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderDeliveryNoteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiSaleOrder.SaleOrderDeliveryNoteColumn) = value
            End Set
        End Property

        Public Property SaleOrderGeneralNote() As String
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderGeneralNoteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiSaleOrder.SaleOrderGeneralNoteColumn) = value
            End Set
        End Property

        Public Property SaleOrderIsClosed() As Boolean
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderIsClosedColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiSaleOrder.SaleOrderIsClosedColumn) = value
            End Set
        End Property

        Public Property SaleOrderIsInactive() As Boolean
            Get
                Return CType(Me(Me.m_dtiSaleOrder.SaleOrderIsInactiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiSaleOrder.SaleOrderIsInactiveColumn) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the typed row and its DataRowAction for the typed events; both are fixed at
    ''' construction and exposed read-only.
    ''' </summary>
    Friend Class clsDtiSaleOrderRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriSaleOrder

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriSaleOrder, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriSaleOrder
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Tells subscribers which operation happened, such as Add, Change, Commit or Delete.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
