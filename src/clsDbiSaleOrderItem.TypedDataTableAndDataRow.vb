' Defines the typed table and row for sale-order items. clsDtiSaleOrderItem builds six columns in
' InitClass, keeps each in a field, and overrides NewRowFromBuilder so each row it creates is a
' clsDriSaleOrderItem; that lets Item and the four row-event overrides cast rows directly. Each
' override raises the base untyped event first, then a typed event carrying a
' clsDtiSaleOrderItemRowChangeEventArgs. Clone and the serialization constructor call InitVars to
' rebind the fields by column name, and each new row caches its table as clsDtiSaleOrderItem.
Partial Friend NotInheritable Class clsDbiSaleOrderItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiSaleOrderItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriSaleOrderItem)

        ''' <summary>
        ''' These column references are filled by InitClass on construction, or by InitVars after
        ''' cloning or deserialization; the Column properties return them.
        ''' </summary>
        Private m_dcSaleOrderItemID As Global.System.Data.DataColumn
        Private m_dcSaleOrderID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcSaleOrderItemQty As Global.System.Data.DataColumn
        Private m_dcSaleOrderItemPrice As Global.System.Data.DataColumn
        Private m_dcSaleOrderItemPickedQty As Global.System.Data.DataColumn

        ''' <summary>
        ''' Order matters: the name is set first, then InitClass runs between BeginInit and EndInit
        ''' so the six columns are added as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iSaleOrderItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table settings, never columns or rows, so the new table has no columns and
        ''' its fields stay Nothing. The table passed in must belong to a DataSet, since its DataSet
        ''' is read unchecked; CaseSensitive, Locale and Namespace are set only when they differ
        ''' from it.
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
        ''' The base restores the columns from the stream; InitVars binds the fields to them by
        ''' name, since InitClass does not run on this path.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property SaleOrderItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderItemID
            End Get
        End Property

        Public ReadOnly Property SaleOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property SaleOrderItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderItemQty
            End Get
        End Property

        Public ReadOnly Property SaleOrderItemPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderItemPrice
            End Get
        End Property

        Public ReadOnly Property SaleOrderItemPickedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderItemPickedQty
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast succeeds for rows this table creates, since NewRowFromBuilder returns
        ''' clsDriSaleOrderItem; an index outside 0 to Count - 1 throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriSaleOrderItem
            Get
                Return CType(Me.Rows(index), clsDriSaleOrderItem)
            End Get
        End Property

        Public Event iSaleOrderItemRowChanging As iSaleOrderItemRowChangeEventHandler

        Public Event iSaleOrderItemRowChanged As iSaleOrderItemRowChangeEventHandler

        Public Event iSaleOrderItemRowDeleting As iSaleOrderItemRowChangeEventHandler

        Public Event iSaleOrderItemRowDeleted As iSaleOrderItemRowChangeEventHandler

        ''' <summary>
        ''' MyBase.Clone gets its new table from CreateInstance, so the cast holds; InitVars then
        ''' binds the clone's fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiSaleOrderItem = CType(MyBase.Clone, clsDtiSaleOrderItem)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiSaleOrderItem
        End Function

        ''' <summary>
        ''' Columns are matched by name; a missing name sets its field to Nothing rather than
        ''' throwing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcSaleOrderItemID = MyBase.Columns("SaleOrderItemID")
            Me.m_dcSaleOrderID = MyBase.Columns("SaleOrderID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcSaleOrderItemQty = MyBase.Columns("SaleOrderItemQty")
            Me.m_dcSaleOrderItemPrice = MyBase.Columns("SaleOrderItemPrice")
            Me.m_dcSaleOrderItemPickedQty = MyBase.Columns("SaleOrderItemPickedQty")
        End Sub

        Private Sub InitClass()
            ' SaleOrderItemID is the only column that rejects DBNull; the other five allow it. All
            ' six map to XML elements, and the order of the Add calls fixes their ordinals from 0
            ' to 5.
            Me.m_dcSaleOrderItemID = New Global.System.Data.DataColumn("SaleOrderItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSaleOrderItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSaleOrderItemID)

            Me.m_dcSaleOrderID = New Global.System.Data.DataColumn("SaleOrderID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSaleOrderID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            ' The two quantities are Integer and the price is Decimal, while the three IDs are
            ' Long.
            Me.m_dcSaleOrderItemQty = New Global.System.Data.DataColumn("SaleOrderItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSaleOrderItemQty)

            Me.m_dcSaleOrderItemPrice = New Global.System.Data.DataColumn("SaleOrderItemPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSaleOrderItemPrice)

            Me.m_dcSaleOrderItemPickedQty = New Global.System.Data.DataColumn("SaleOrderItemPickedQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSaleOrderItemPickedQty)
        End Sub

        ''' <summary>
        ''' The base calls this whenever it creates a row, such as from NewRow or while loading
        ''' data, so each row of this table is of the typed class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriSaleOrderItem(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriSaleOrderItem)
        End Function

        ''' <summary>
        ''' The base call raises the untyped RowChanged first; the typed event follows with the same
        ''' row and action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iSaleOrderItemRowChanged(Me, New clsDtiSaleOrderItemRowChangeEventArgs(CType(e.Row, clsDriSaleOrderItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iSaleOrderItemRowChanging(Me, New clsDtiSaleOrderItemRowChangeEventArgs(CType(e.Row, clsDriSaleOrderItem), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iSaleOrderItemRowDeleted(Me, New clsDtiSaleOrderItemRowChangeEventArgs(CType(e.Row, clsDriSaleOrderItem), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the deletion takes effect, with the typed event raised after the untyped
        ''' RowDeleting.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iSaleOrderItemRowDeleting(Me, New clsDtiSaleOrderItemRowChangeEventArgs(CType(e.Row, clsDriSaleOrderItem), e.Action))
        End Sub

        Public Delegate Sub iSaleOrderItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiSaleOrderItemRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriSaleOrderItem

        ''' <summary>
        ''' The builder supplies the owning table, and the cast keeps it typed; it throws
        ''' InvalidCastException if that table is of another class.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiSaleOrderItem = CType(Me.Table, clsDtiSaleOrderItem)
        End Sub

    End Class

End Class
