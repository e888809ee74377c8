' Defines a typed table and typed row for purchase order item data, plus the event arguments the
' table raises. The table creates its nine columns in a fixed order and caches each DataColumn in
' a field. It hands out typed rows through NewRowFromBuilder, so NewRow and Rows.Add work with
' clsDriPurchaseOrderItem. Each row caches its owning table when built and reads and writes values
' through that table's columns. Row change and delete notifications from the base DataTable are
' raised again as typed events carrying the row and its DataRowAction.
Option Strict On
Option Explicit On 

Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

    Partial Friend Class clsDtiPurchaseOrderItem
        Inherits TypedTableBase(Of clsDriPurchaseOrderItem)

        ''' <summary>
        ''' Cached column references. InitClass fills them when it builds the schema, and InitVars
        ''' fills them again by name when the columns already exist, as after Clone.
        ''' </summary>
        Dim m_dcPurchaseOrderItemID As DataColumn
        Dim m_dcPurchaseOrderID As DataColumn
        Dim m_dcPurchaseOrderItemQty As DataColumn
        Dim m_dcItemID As DataColumn
        Dim m_dcPurchaseOrderItemReceivedQty As DataColumn
        Dim m_dcPurchaseOrderItemModified As DataColumn
        Dim m_dcPurchaseOrderCost As DataColumn
        Dim m_dcInventoryID As DataColumn
        Dim m_dcPurchaseOrderItemComment As DataColumn

        ''' <summary>
        ''' Creates a typed row, fills all nine values in one assignment and appends it to Rows, so
        ''' the row is attached and has raised the change events before it is returned. The date,
        ''' cost and inventory parameters are value types, so this method cannot store DBNull in
        ''' those nullable columns; call the row's Set...Null methods afterwards to get DBNull
        ''' there.
        ''' </summary>
        Public Function AddiPurchaseOrderItemRow(ByVal PurchaseOrderItemID As Int64, ByVal PurchaseOrderID As Int64, ByVal PurchaseOrderItemQty As Integer, ByVal ItemID As Int64, ByVal PurchaseOrderItemReceivedQty As Integer, ByVal PurchaseOrderItemModified As Date, ByVal PurchaseOrderCost As Decimal, ByVal InventoryID As Decimal, ByVal PurchaseOrderItemComment As String) As clsDriPurchaseOrderItem
            Dim aclsDriPurchaseOrderItem As clsDriPurchaseOrderItem
            aclsDriPurchaseOrderItem = CType(Me.NewRow, clsDriPurchaseOrderItem)
            ' Positions must match the order in which InitClass adds the columns: ID, order ID,
            ' quantity, item ID, received quantity, modified date, cost, inventory ID, comment.
            Dim columnValuesArray() As Object = New Object() {PurchaseOrderItemID, PurchaseOrderID, PurchaseOrderItemQty, ItemID, PurchaseOrderItemReceivedQty, PurchaseOrderItemModified, PurchaseOrderCost, InventoryID, PurchaseOrderItemComment}
            aclsDriPurchaseOrderItem.ItemArray = columnValuesArray
            Me.Rows.Add(aclsDriPurchaseOrderItem)
            Return aclsDriPurchaseOrderItem
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into a new instance, and InitVars then binds that
        ''' instance's cached fields to its own columns by name, so its accessors never point at
        ''' this table's columns.
        ''' </summary>
        Public Overrides Function Clone() As Data.DataTable
            Dim cln As clsDtiPurchaseOrderItem = CType(MyBase.Clone, clsDtiPurchaseOrderItem)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base DataTable create this typed class instead of a plain DataTable, which is
        ''' why the cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Data.DataTable
            Return New clsDtiPurchaseOrderItem()
        End Function

        ''' <summary>
        ''' Looks up each column by name in the existing collection; any name that is not present
        ''' leaves its field as Nothing.
        ''' </summary>
        Friend Sub InitVars()
            m_dcPurchaseOrderItemID = MyBase.Columns("PurchaseOrderItemID")
            m_dcPurchaseOrderID = MyBase.Columns("PurchaseOrderID")
            m_dcPurchaseOrderItemQty = MyBase.Columns("PurchaseOrderItemQty")
            m_dcItemID = MyBase.Columns("ItemID")
            m_dcPurchaseOrderItemReceivedQty = MyBase.Columns("PurchaseOrderItemReceivedQty")
            m_dcPurchaseOrderItemModified = MyBase.Columns("PurchaseOrderItemModified")
            m_dcPurchaseOrderCost = MyBase.Columns("PurchaseOrderCost")
            m_dcInventoryID = MyBase.Columns("InventoryID")
            m_dcPurchaseOrderItemComment = MyBase.Columns("PurchaseOrderItemComment")

        End Sub

        ''' <summary>
        ''' Builds the schema by creating each column, setting whether it accepts DBNull and then
        ''' adding it; the order of the adds fixes each column's ItemArray index. The first five
        ''' columns reject DBNull and the last four accept it, which matches the row's Is...Null and
        ''' Set...Null helpers.
        ''' </summary>
        Private Sub InitClass()
            m_dcPurchaseOrderItemID = New DataColumn("PurchaseOrderItemID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            ' Keys and quantities are required, so adding a row that leaves this value unset
            ' throws.
            m_dcPurchaseOrderItemID.AllowDBNull = False

            MyBase.Columns.Add(m_dcPurchaseOrderItemID)
            m_dcPurchaseOrderID = New DataColumn("PurchaseOrderID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderID.AllowDBNull = False

            MyBase.Columns.Add(m_dcPurchaseOrderID)
            m_dcPurchaseOrderItemQty = New DataColumn("PurchaseOrderItemQty", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderItemQty.AllowDBNull = False

            MyBase.Columns.Add(m_dcPurchaseOrderItemQty)
            m_dcItemID = New DataColumn("ItemID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcItemID.AllowDBNull = False

            MyBase.Columns.Add(m_dcItemID)
            m_dcPurchaseOrderItemReceivedQty = New DataColumn("PurchaseOrderItemReceivedQty", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderItemReceivedQty.AllowDBNull = False

            MyBase.Columns.Add(m_dcPurchaseOrderItemReceivedQty)
            m_dcPurchaseOrderItemModified = New DataColumn("PurchaseOrderItemModified", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderItemModified.AllowDBNull = True
            MyBase.Columns.Add(m_dcPurchaseOrderItemModified)
            m_dcPurchaseOrderCost = New DataColumn("PurchaseOrderCost", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderCost.AllowDBNull = True
            MyBase.Columns.Add(m_dcPurchaseOrderCost)
            m_dcInventoryID = New DataColumn("InventoryID", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcInventoryID.AllowDBNull = True
            MyBase.Columns.Add(m_dcInventoryID)
            m_dcPurchaseOrderItemComment = New DataColumn("PurchaseOrderItemComment", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcPurchaseOrderItemComment.AllowDBNull = True
            MyBase.Columns.Add(m_dcPurchaseOrderItemComment)


        End Sub

        ''' <summary>
        ''' Returns a detached typed row that holds default values; it is not in Rows until it is
        ''' passed to Rows.Add.
        ''' </summary>
        Public Function NewiPurchaseOrderItemRow() As clsDriPurchaseOrderItem
            Return CType(Me.NewRow, clsDriPurchaseOrderItem)
        End Function

        ''' <summary>
        ''' The base NewRow calls this for each new row, so every row this table creates is a
        ''' clsDriPurchaseOrderItem and the casts elsewhere in this class hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Data.DataRowBuilder) As Data.DataRow
            Return New clsDriPurchaseOrderItem(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriPurchaseOrderItem)
        End Function

        ''' <summary>
        ''' Typed versions of the base row events. Each one is raised by the matching override
        ''' below, after the base handler has run.
        ''' </summary>
        Public Event iPurchaseOrderItemRowChanging As iPurchaseOrderItemRowChangeEventHandler

        Public Event iPurchaseOrderItemRowChanged As iPurchaseOrderItemRowChangeEventHandler

        Public Event iPurchaseOrderItemRowDeleting As iPurchaseOrderItemRowChangeEventHandler

        Public Event iPurchaseOrderItemRowDeleted As iPurchaseOrderItemRowChangeEventHandler

        ''' <summary>
        ''' Calls the base first so that untyped RowChanged subscribers see the change before typed
        ''' ones do, then wraps the same row and action in typed arguments.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iPurchaseOrderItemRowChanged(Me, New clsDtiPurchaseOrderItemRowChangeEventArgs(CType(e.Row, clsDriPurchaseOrderItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iPurchaseOrderItemRowChanging(Me, New clsDtiPurchaseOrderItemRowChangeEventArgs(CType(e.Row, clsDriPurchaseOrderItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iPurchaseOrderItemRowDeleted(Me, New clsDtiPurchaseOrderItemRowChangeEventArgs(CType(e.Row, clsDriPurchaseOrderItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the row is marked deleted, so handlers can still read its current values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iPurchaseOrderItemRowDeleting(Me, New clsDtiPurchaseOrderItemRowChangeEventArgs(CType(e.Row, clsDriPurchaseOrderItem), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table entirely rather than only marking it deleted.
        ''' </summary>
        Public Sub RemoveiPurchaseOrderItemRow(ByVal row As clsDriPurchaseOrderItem)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iPurchaseOrderItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiPurchaseOrderItemRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Represents strongly named DataRow class.
    ''' </summary>
    Friend Class clsDriPurchaseOrderItem
        Inherits DataRow

        ''' <summary>
        ''' Typed owner table, cached once so that each property reaches its column without casting
        ''' Me.Table again.
        ''' </summary>
        Private m_dtiPurchaseOrderItem As clsDtiPurchaseOrderItem

        ''' <summary>
        ''' The builder already links the row to its table, so Me.Table is set here. The cast
        ''' assumes the row was built by clsDtiPurchaseOrderItem.
        ''' </summary>
        Friend Sub New(ByVal rb As Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPurchaseOrderItem = CType(Me.Table, clsDtiPurchaseOrderItem)
        End Sub

        ''' <summary>
        ''' This getter has no DBNull handling because the column rejects DBNull. On a new row whose
        ''' value was never set, however, the value is still DBNull and the cast throws.
        ''' </summary>
        Public Property PurchaseOrderItemID() As Int64
            Get
                Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemIDColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemIDColumn) = value
            End Set
        End Property


        Public Property PurchaseOrderID() As Int64
            Get
                Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderIDColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderIDColumn) = value
            End Set
        End Property


        Public Property PurchaseOrderItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemQtyColumn) = value
            End Set
        End Property


        Public Property ItemID() As Int64
            Get
                Return CType(Me(Me.m_dtiPurchaseOrderItem.ItemIDColumn), Int64)
            End Get
            Set(ByVal value As Int64)
                Me(Me.m_dtiPurchaseOrderItem.ItemIDColumn) = value
            End Set
        End Property


        Public Property PurchaseOrderItemReceivedQty() As Integer
            Get
                Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemReceivedQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemReceivedQtyColumn) = value
            End Set
        End Property


        ''' <summary>
        ''' A DBNull value makes the cast throw InvalidCastException, which is thrown again as
        ''' StrongTypingException with the original as its inner exception. Test
        ''' IsPurchaseOrderItemModifiedNull first.
        ''' </summary>
        Public Property PurchaseOrderItemModified() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemModifiedColumn), Date)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PurchaseOrderItemModified' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemModifiedColumn) = value
            End Set
        End Property

        Public Function IsPurchaseOrderItemModifiedNull() As Boolean
            Return Me.IsNull(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemModifiedColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull. After this, IsPurchaseOrderItemModifiedNull returns True and the getter
        ''' throws until a date is set again.
        ''' </summary>
        Public Sub SetPurchaseOrderItemModifiedNull()
            Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemModifiedColumn) = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Example: after SetPurchaseOrderCostNull, IsPurchaseOrderCostNull returns True and
        ''' reading PurchaseOrderCost throws StrongTypingException. Setting 12.50 then makes the
        ''' check return False and the getter return 12.50.
        ''' </summary>
        Public Property PurchaseOrderCost() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderCostColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PurchaseOrderCost' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderCostColumn) = value
            End Set
        End Property

        Public Function IsPurchaseOrderCostNull() As Boolean
            Return Me.IsNull(Me.m_dtiPurchaseOrderItem.PurchaseOrderCostColumn)
        End Function

        Public Sub SetPurchaseOrderCostNull()
            Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderCostColumn) = Convert.DBNull
        End Sub

        Public Property InventoryID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrderItem.InventoryIDColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'InventoryID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiPurchaseOrderItem.InventoryIDColumn) = value
            End Set
        End Property

        Public Function IsInventoryIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiPurchaseOrderItem.InventoryIDColumn)
        End Function

        Public Sub SetInventoryIDNull()
            Me(Me.m_dtiPurchaseOrderItem.InventoryIDColumn) = Convert.DBNull
        End Sub

        ''' <summary>
        ''' Even for a string, DBNull does not become Nothing or an empty string. The cast throws
        ''' and the error is thrown again as StrongTypingException, so check
        ''' IsPurchaseOrderItemCommentNull first.
        ''' </summary>
        Public Property PurchaseOrderItemComment() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemCommentColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'PurchaseOrderItemComment' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemCommentColumn) = value
            End Set
        End Property

        Public Function IsPurchaseOrderItemCommentNull() As Boolean
            Return Me.IsNull(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemCommentColumn)
        End Function

        Public Sub SetPurchaseOrderItemCommentNull()
            Me(Me.m_dtiPurchaseOrderItem.PurchaseOrderItemCommentColumn) = Convert.DBNull
        End Sub


    End Class

    ''' <summary>
    ''' Row event argument class
    ''' </summary>
    Friend Class clsDtiPurchaseOrderItemRowChangeEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Both values are fixed when the object is built and exposed read-only to handlers of the
        ''' table's typed events.
        ''' </summary>
        Private eventRow As clsDriPurchaseOrderItem
        Private eventAction As DataRowAction

        Public Sub New(ByVal row As clsDriPurchaseOrderItem, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriPurchaseOrderItem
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
