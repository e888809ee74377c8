' Defines a typed ADO.NET table and row pair for inventory new-PO-item records with six required
' columns: an integer ID, a date, a user name string, an integer quantity, and two numbers kept as
' strings. The table builds its columns in InitClass and rebinds its column fields by name in
' InitVars. Rows made through NewRow come back from NewRowFromBuilder as the typed row class,
' whose properties read and write cells through the owning table's columns. Row change and delete
' notifications from the base table are passed on as typed events that carry the typed row and its
' action.
Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

    Partial Friend Class clsDtiInventoryNewPOItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryNewPOItem)

        ''' <summary>
        ''' Cached column objects let the typed row properties reach cells without looking up a
        ''' column by name on each access.
        ''' </summary>
        Private m_dcInventoryNewPOItemID As Global.System.Data.DataColumn
        Private m_dcInventoryNewPOItemDate As Global.System.Data.DataColumn
        Private m_dcInventoryNewPOItemUserName As Global.System.Data.DataColumn
        Private m_dcInventoryNewPOItemQty As Global.System.Data.DataColumn
        Private m_dcNewPONo As Global.System.Data.DataColumn
        Private m_dcNewPOItemNo As Global.System.Data.DataColumn

        ''' <summary>
        ''' Rebinds the cached fields to columns already in the collection, looking them up by name.
        ''' A name that is not present gives Nothing, and a row property using that field would then
        ''' fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcInventoryNewPOItemID = MyBase.Columns("InventoryNewPOItemID")
            Me.m_dcInventoryNewPOItemDate = MyBase.Columns("InventoryNewPOItemDate")
            Me.m_dcInventoryNewPOItemUserName = MyBase.Columns("InventoryNewPOItemUserName")
            Me.m_dcInventoryNewPOItemQty = MyBase.Columns("InventoryNewPOItemQty")
            Me.m_dcNewPONo = MyBase.Columns("NewPONo")
            Me.m_dcNewPOItemNo = MyBase.Columns("NewPOItemNo")
        End Sub

        ''' <summary>
        ''' Creates and adds the six columns in a fixed order, so their ordinals run from 0 for the
        ''' ID to 5 for NewPOItemNo. Each column has AllowDBNull = False, so all six values must be
        ''' set before a new row is added to Rows, or the add throws.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcInventoryNewPOItemID = New Global.System.Data.DataColumn("InventoryNewPOItemID", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOItemID)

            Me.m_dcInventoryNewPOItemDate = New Global.System.Data.DataColumn("InventoryNewPOItemDate", GetType(System.DateTime), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOItemDate.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOItemDate)

            Me.m_dcInventoryNewPOItemUserName = New Global.System.Data.DataColumn("InventoryNewPOItemUserName", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOItemUserName.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOItemUserName)

            Me.m_dcInventoryNewPOItemQty = New Global.System.Data.DataColumn("InventoryNewPOItemQty", GetType(System.Int32), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryNewPOItemQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewPOItemQty)

            Me.m_dcNewPONo = New Global.System.Data.DataColumn("NewPONo", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNewPONo.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcNewPONo)

            Me.m_dcNewPOItemNo = New Global.System.Data.DataColumn("NewPOItemNo", GetType(System.String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNewPOItemNo.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcNewPOItemNo)

        End Sub

        ''' <summary>
        ''' NewRow routes through NewRowFromBuilder, so the cast always succeeds. The row returned
        ''' is detached until it is passed to Rows.Add.
        ''' </summary>
        Public Function NewiInventoryNewPOItemRow() As clsDriInventoryNewPOItem
            Return CType(Me.NewRow, clsDriInventoryNewPOItem)
        End Function

        ''' <summary>
        ''' DataTable calls this hook for every row it creates, which is what makes each row of this
        ''' table the typed row class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryNewPOItem(builder)
        End Function

        ''' <summary>
        ''' The base table uses this type when it builds row arrays, so arrays it returns hold the
        ''' typed row class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryNewPOItem)
        End Function

        ''' <summary>
        ''' The base handler runs first, so subscribers to the plain RowChanged event are notified
        ''' before the typed event is raised.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iInventoryNewPOItemRowChanged(Me, New clsDtiInventoryNewPOItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewPOItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before a change is committed, so a handler that throws can stop the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iInventoryNewPOItemRowChanging(Me, New clsDtiInventoryNewPOItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewPOItem), e.Action))
        End Sub

        ''' <summary>
        ''' By this point the row is in the Deleted state, so reading its current values through the
        ''' typed properties would throw.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iInventoryNewPOItemRowDeleted(Me, New clsDtiInventoryNewPOItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewPOItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before deletion, while the row's values can still be read.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iInventoryNewPOItemRowDeleting(Me, New clsDtiInventoryNewPOItemRowChangeEventArgs(CType(e.Row, clsDriInventoryNewPOItem), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table outright instead of marking it Deleted. No
        ''' pending deletion is left behind for a later database update.
        ''' </summary>
        Public Sub RemoveiInventoryNewPOItemRow(ByVal row As clsDriInventoryNewPOItem)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by the four typed row events raised from the overrides above.
        ''' </summary>
        Public Delegate Sub iInventoryNewPOItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiInventoryNewPOItemRowChangeEventArgs)

    End Class

    Friend Class clsDriInventoryNewPOItem
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed owner table, cast once in the constructor so every property can reach the column
        ''' objects directly.
        ''' </summary>
        Private m_dtiInventoryNewPOItem As clsDtiInventoryNewPOItem

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor sets Table from the builder, so the owner is available for this
            ' cast.
            Me.m_dtiInventoryNewPOItem = CType(Me.Table, clsDtiInventoryNewPOItem)
        End Sub

        Public Property InventoryNewPOItemID() As Integer
            Get
                ' The cell is converted with CType. A cell still holding DBNull, as in a fresh row
                ' not yet filled in, throws InvalidCastException here. The same holds for every
                ' getter below.
                Return CType(Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' The indexer checks the value against the column's Int32 type before storing it.
                Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemIDColumn) = value
            End Set
        End Property

        Public Property InventoryNewPOItemDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemDateColumn) = value
            End Set
        End Property

        Public Property InventoryNewPOItemUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemUserNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryNewPOItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiInventoryNewPOItem.InventoryNewPOItemQtyColumn) = value
            End Set
        End Property

        Public Property NewPONo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPOItem.NewPONoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewPOItem.NewPONoColumn) = value
            End Set
        End Property

        Public Property NewPOItemNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewPOItem.NewPOItemNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiInventoryNewPOItem.NewPOItemNoColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Pairs the typed row with the DataRowAction from the base event, so handlers need no cast.
    ''' </summary>
    Friend Class clsDtiInventoryNewPOItemRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriInventoryNewPOItem
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriInventoryNewPOItem, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryNewPOItem
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
