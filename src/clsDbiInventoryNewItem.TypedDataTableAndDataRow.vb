' Defines a typed table and typed row for new-item records, plus event arguments that pair such a
' row with a DataRowAction. The columns are a Long key, entry date, user name, item and alternate
' item numbers, description, and Decimal cost and sale prices. The table can be built fresh, where
' InitClass creates and adds the eight columns and keeps them in fields. It can also be built from
' another table's settings, which copies options only and leaves the columns to be bound later by
' name in InitVars. NewRowFromBuilder makes every row a clsDriInventoryNewItem, which caches its
' typed table and reads and writes cells through those column fields.
Partial Friend NotInheritable Class clsDbiInventoryNewItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryNewItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriInventoryNewItem)

        ''' <summary>
        ''' These fields are assigned both by InitClass, which creates the columns, and by InitVars,
        ''' which re-reads them by name from Columns. After InitClass, both yield the same objects.
        ''' </summary>
        Private m_dcInventoryNewItemID As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemDate As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemUserName As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemItemNo As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemAltItemNo As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemDescription As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemCostPrice As Global.System.Data.DataColumn
        Private m_dcInventoryNewItemSalePrice As Global.System.Data.DataColumn

        ''' <summary>
        ''' The parameterless path builds the schema itself, through InitClass between BeginInit and
        ''' EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryNewItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Unlike the parameterless constructor, this adds no columns and leaves every column field
        ''' Nothing. InitVars binds them once columns of the same names are in Columns.
        ''' table.DataSet is read without a check, so the source table must belong to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' The comparison is by culture name. For example, a table in de-DE under an en-GB
            ' DataSet copies de-DE, while equal names leave Locale following the DataSet.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns whichever column InitClass or InitVars stored last. After the copy constructor
        ''' it is Nothing until InitVars finds the column.
        ''' </summary>
        Public ReadOnly Property InventoryNewItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemID
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemDate
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemUserName
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemItemNo
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemAltItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemAltItemNo
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemDescription
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemCostPriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemCostPrice
            End Get
        End Property

        Public ReadOnly Property InventoryNewItemSalePriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewItemSalePrice
            End Get
        End Property

        ''' <summary>
        ''' A name absent from Columns gives Nothing, so that field stays Nothing instead of raising
        ''' an error here. The failure comes later, when a row property indexes with it.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcInventoryNewItemID = MyBase.Columns("InventoryNewItemID")
            Me.m_dcInventoryNewItemDate = MyBase.Columns("InventoryNewItemDate")
            Me.m_dcInventoryNewItemUserName = MyBase.Columns("InventoryNewItemUserName")
            Me.m_dcInventoryNewItemItemNo = MyBase.Columns("InventoryNewItemItemNo")
            Me.m_dcInventoryNewItemAltItemNo = MyBase.Columns("InventoryNewItemAltItemNo")
            Me.m_dcInventoryNewItemDescription = MyBase.Columns("InventoryNewItemDescription")
            Me.m_dcInventoryNewItemCostPrice = MyBase.Columns("InventoryNewItemCostPrice")
            Me.m_dcInventoryNewItemSalePrice = MyBase.Columns("InventoryNewItemSalePrice")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryNewItemID = New Global.System.Data.DataColumn("InventoryNewItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' A row from NewRow starts with DBNull here, so InventoryNewItemID must be assigned
            ' before the row is added, or NoNullAllowedException is raised.
            Me.m_dcInventoryNewItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewItemID)
            ' The column's DataType is Date, so a value set through the row indexer is converted
            ' to DateTime. A value that cannot be converted raises ArgumentException.
            Me.m_dcInventoryNewItemDate = New Global.System.Data.DataColumn("InventoryNewItemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemDate)
            Me.m_dcInventoryNewItemUserName = New Global.System.Data.DataColumn("InventoryNewItemUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemUserName)
            Me.m_dcInventoryNewItemItemNo = New Global.System.Data.DataColumn("InventoryNewItemItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemItemNo)
            Me.m_dcInventoryNewItemAltItemNo = New Global.System.Data.DataColumn("InventoryNewItemAltItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemAltItemNo)
            Me.m_dcInventoryNewItemDescription = New Global.System.Data.DataColumn("InventoryNewItemDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemDescription)
            ' Both price columns are Decimal, so amounts keep exact base-10 digits; for example,
            ' 19.99 stays 19.99 instead of becoming a binary approximation.
            Me.m_dcInventoryNewItemCostPrice = New Global.System.Data.DataColumn("InventoryNewItemCostPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemCostPrice)
            Me.m_dcInventoryNewItemSalePrice = New Global.System.Data.DataColumn("InventoryNewItemSalePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewItemSalePrice)
        End Sub

        ''' <summary>
        ''' DataTable calls this for each new row, whether from NewRow or when rows are loaded, so
        ''' every row in the table can be cast to clsDriInventoryNewItem.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryNewItem(builder)
        End Function

        ''' <summary>
        ''' Lets DataTable allocate row arrays, such as Select results, typed as
        ''' clsDriInventoryNewItem.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryNewItem)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriInventoryNewItem
        Inherits Global.System.Data.DataRow

        Private m_dtiInventoryNewItem As clsDtiInventoryNewItem

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Me.Table is the table whose NewRowFromBuilder created this row, so the cast to
            ' clsDtiInventoryNewItem holds. The result is cached so each property skips the cast.
            Me.m_dtiInventoryNewItem = CType(Me.Table, clsDtiInventoryNewItem)
        End Sub

        ''' <summary>
        ''' Every property indexes with the column object from the cached table. A getter on a
        ''' DBNull cell throws InvalidCastException from CType, so cells that may be DBNull need an
        ''' IsNull check before they are read.
        ''' </summary>
        Public Property InventoryNewItemID() As Long
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemIDColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemDate() As Date
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemDateColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemUserName() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemUserNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemUserNameColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemItemNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemItemNoColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemAltItemNo() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemAltItemNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemAltItemNoColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemDescription() As String
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemDescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For example, reading InventoryNewItemCostPrice on a fresh NewRow row throws rather than
        ''' returning 0D, because the cell is DBNull until set.
        ''' </summary>
        Public Property InventoryNewItemCostPrice() As Decimal
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemCostPriceColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemCostPriceColumn) = value
            End Set
        End Property

        Public Property InventoryNewItemSalePrice() As Decimal
            Get
                Return CType(Me(Me.m_dtiInventoryNewItem.InventoryNewItemSalePriceColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiInventoryNewItem.InventoryNewItemSalePriceColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiInventoryNewItemRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Both fields are set only in the constructor and exposed read-only, so an instance keeps
        ''' the row and action it was created with.
        ''' </summary>
        Private eventRow As clsDriInventoryNewItem
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Pairs the typed row with the DataRowAction, such as Add or Change, that describes what
        ''' happened to it.
        ''' </summary>
        Public Sub New(ByVal row As clsDriInventoryNewItem, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriInventoryNewItem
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
