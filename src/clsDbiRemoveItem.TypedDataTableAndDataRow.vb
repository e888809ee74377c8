' Typed in-memory table iRemoveItem for staged removals, with eleven columns and typed row
' objects. A new table creates its columns in InitClass and caches each one in a field. Clone and
' the serialization constructor rebuild the schema in the base class and then rebind those fields
' by name in InitVars. NewRowFromBuilder makes rows created by the table clsDriRemoveItem, each
' keeping a typed reference to its table. The four row-event overrides re-raise the base DataTable
' notifications as typed iRemoveItem events after the base handlers run.
Partial Friend NotInheritable Class clsDbiRemoveItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiRemoveItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriRemoveItem)

        ''' <summary>
        ''' Cached column objects, set by InitClass for a new table and by InitVars after Clone or
        ''' deserialization; the matching Column properties return them.
        ''' </summary>
        Private m_dcRemoveItemID As Global.System.Data.DataColumn
        Private m_dcRemoveItemDate As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcRemoveItemQuantity As Global.System.Data.DataColumn
        Private m_dcRemoveItemPallet As Global.System.Data.DataColumn
        Private m_dcRemoveItemLot As Global.System.Data.DataColumn
        Private m_dcRemoveItemSerial As Global.System.Data.DataColumn
        Private m_dcRemoveItemMachine As Global.System.Data.DataColumn
        Private m_dcRemoveItemIsActive As Global.System.Data.DataColumn
        Private m_dcRemoveItemGrouping As Global.System.Data.DataColumn
        Private m_dcRemoveItemCustomer As Global.System.Data.DataColumn

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so all eleven columns are added while the
        ''' table is initializing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRemoveItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from table, never its columns or rows, and binds no
        ''' column fields. table.DataSet must be non-Nothing, because each comparison reads it;
        ''' CaseSensitive, Locale and Namespace are taken only when they differ from the DataSet's
        ''' values.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, so equal names count as equal cultures.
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
        ''' Schema and rows are restored from the serialized data; InitClass does not run here, so
        ''' InitVars binds the fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RemoveItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemID
            End Get
        End Property

        Public ReadOnly Property RemoveItemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemDate
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property RemoveItemQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemQuantity
            End Get
        End Property

        Public ReadOnly Property RemoveItemPalletColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemPallet
            End Get
        End Property

        Public ReadOnly Property RemoveItemLotColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemLot
            End Get
        End Property

        Public ReadOnly Property RemoveItemSerialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemSerial
            End Get
        End Property

        Public ReadOnly Property RemoveItemMachineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemMachine
            End Get
        End Property

        Public ReadOnly Property RemoveItemIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemIsActive
            End Get
        End Property

        Public ReadOnly Property RemoveItemGroupingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemGrouping
            End Get
        End Property

        Public ReadOnly Property RemoveItemCustomerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRemoveItemCustomer
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted that have not been accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Direct cast of Rows(index); rows this table creates go through NewRowFromBuilder, so the
        ''' cast holds for them.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRemoveItem
            Get
                Return CType(Me.Rows(index), clsDriRemoveItem)
            End Get
        End Property

        ''' <summary>
        ''' Typed events raised by the OnRow overrides below; each carries the row already cast to
        ''' clsDriRemoveItem together with its DataRowAction.
        ''' </summary>
        Public Event iRemoveItemRowChanging As iRemoveItemRowChangeEventHandler

        Public Event iRemoveItemRowChanged As iRemoveItemRowChangeEventHandler

        Public Event iRemoveItemRowDeleting As iRemoveItemRowChangeEventHandler

        Public Event iRemoveItemRowDeleted As iRemoveItemRowChangeEventHandler

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema; InitVars
        ''' then binds the copy's fields to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRemoveItem = CType(MyBase.Clone, clsDtiRemoveItem)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class create tables of this exact type, so clones stay clsDtiRemoveItem.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRemoveItem
        End Function

        ''' <summary>
        ''' Rebinds the fields by name to columns that already exist, whereas InitClass creates
        ''' them; a column absent from Columns leaves its field and property Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRemoveItemID = MyBase.Columns("RemoveItemID")
            Me.m_dcRemoveItemDate = MyBase.Columns("RemoveItemDate")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcRemoveItemQuantity = MyBase.Columns("RemoveItemQuantity")
            Me.m_dcRemoveItemPallet = MyBase.Columns("RemoveItemPallet")
            Me.m_dcRemoveItemLot = MyBase.Columns("RemoveItemLot")
            Me.m_dcRemoveItemSerial = MyBase.Columns("RemoveItemSerial")
            Me.m_dcRemoveItemMachine = MyBase.Columns("RemoveItemMachine")
            Me.m_dcRemoveItemIsActive = MyBase.Columns("RemoveItemIsActive")
            Me.m_dcRemoveItemGrouping = MyBase.Columns("RemoveItemGrouping")
            Me.m_dcRemoveItemCustomer = MyBase.Columns("RemoveItemCustomer")
        End Sub

        ''' <summary>
        ''' Columns are added in this order, which fixes their ordinals: RemoveItemID is column 0
        ''' and RemoveItemCustomer is column 10.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcRemoveItemID = New Global.System.Data.DataColumn("RemoveItemID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' RemoveItemID is the only column that rejects DBNull; all other columns keep the
            ' default and allow it, so a row cannot be added without an ID.
            Me.m_dcRemoveItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRemoveItemID)

            Me.m_dcRemoveItemDate = New Global.System.Data.DataColumn("RemoveItemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemDate)

            ' InventoryID is held as Decimal rather than Long, so a stock ID of 42 read back from
            ' this column is the Decimal 42D.
            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)

            ' Quantity allows DBNull, the same NULL case that Check reports as 0.
            Me.m_dcRemoveItemQuantity = New Global.System.Data.DataColumn("RemoveItemQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemQuantity)

            Me.m_dcRemoveItemPallet = New Global.System.Data.DataColumn("RemoveItemPallet", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemPallet)

            Me.m_dcRemoveItemLot = New Global.System.Data.DataColumn("RemoveItemLot", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemLot)

            Me.m_dcRemoveItemSerial = New Global.System.Data.DataColumn("RemoveItemSerial", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemSerial)

            Me.m_dcRemoveItemMachine = New Global.System.Data.DataColumn("RemoveItemMachine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemMachine)

            ' IsActive also allows DBNull, so a row may hold neither True nor False until it is
            ' set.
            Me.m_dcRemoveItemIsActive = New Global.System.Data.DataColumn("RemoveItemIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemIsActive)

            Me.m_dcRemoveItemGrouping = New Global.System.Data.DataColumn("RemoveItemGrouping", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemGrouping)

            Me.m_dcRemoveItemCustomer = New Global.System.Data.DataColumn("RemoveItemCustomer", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRemoveItemCustomer)
        End Sub

        ''' <summary>
        ''' The base class calls this whenever it makes a row, so rows from NewRow or loading are
        ''' clsDriRemoveItem.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriRemoveItem(builder)
        End Function

        ''' <summary>
        ''' Tells the DataTable machinery which row type this table produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriRemoveItem)
        End Function

        ''' <summary>
        ''' The base runs first, so ordinary RowChanged handlers see the change before the typed
        ''' iRemoveItemRowChanged event; the cast relies on NewRowFromBuilder having created the
        ''' row.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iRemoveItemRowChanged(Me, New clsDtiRemoveItemRowChangeEventArgs(CType(e.Row, clsDriRemoveItem), e.Action))
        End Sub

        ''' <summary>
        ''' RowChanging handlers on the base can throw to cancel the change; in that case the typed
        ''' iRemoveItemRowChanging event is not raised.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iRemoveItemRowChanging(Me, New clsDtiRemoveItemRowChangeEventArgs(CType(e.Row, clsDriRemoveItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the base RowDeleted handlers; the row is then in the Deleted state.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iRemoveItemRowDeleted(Me, New clsDtiRemoveItemRowChangeEventArgs(CType(e.Row, clsDriRemoveItem), e.Action))
        End Sub

        ''' <summary>
        ''' Raised after the base RowDeleting handlers, before the row is marked Deleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iRemoveItemRowDeleting(Me, New clsDtiRemoveItemRowChangeEventArgs(CType(e.Row, clsDriRemoveItem), e.Action))
        End Sub

        ''' <summary>
        ''' Signature shared by all four typed row events.
        ''' </summary>
        Public Delegate Sub iRemoveItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRemoveItemRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriRemoveItem

        ''' <summary>
        ''' The builder comes only from the owning table through NewRowFromBuilder; the table is
        ''' cached as clsDtiRemoveItem so the row's members can reach its column fields without
        ''' casting Table on each access.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiRemoveItem = CType(Me.Table, clsDtiRemoveItem)
        End Sub

    End Class

End Class
