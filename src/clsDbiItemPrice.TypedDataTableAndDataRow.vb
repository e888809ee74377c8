' Typed DataTable and DataRow for the iItemPrice table. clsDtiItemPrice builds twelve columns in
' InitClass, keeps each in a field and exposes it as a property, and through NewRowFromBuilder
' every row it creates is a clsDriItemPrice. Each row caches its owning table when it is built,
' then reads and writes values through that table's column properties, casting them to the
' property's type. InitVars rebinds the fields by name, for a table whose columns were not made by
' InitClass.
Partial Friend NotInheritable Class clsDbiItemPrice

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiItemPrice
        Inherits Global.System.Data.TypedTableBase(Of clsDriItemPrice)

        ''' <summary>
        ''' Each field holds its column object once InitClass or InitVars has run; the row
        ''' properties index through these fields, so one left Nothing makes the matching row
        ''' property fail.
        ''' </summary>
        Private m_dcItemPriceID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcItemPriceEffectiveDate As Global.System.Data.DataColumn
        Private m_dcItemCost As Global.System.Data.DataColumn
        Private m_dcItemAverageCost As Global.System.Data.DataColumn
        Private m_dcItemSalePrice As Global.System.Data.DataColumn
        Private m_dcItemSalePriceLevel1 As Global.System.Data.DataColumn
        Private m_dcItemSalePriceLevel2 As Global.System.Data.DataColumn
        Private m_dcItemSalePriceLevel3 As Global.System.Data.DataColumn
        Private m_dcItemSalePriceLevel4 As Global.System.Data.DataColumn
        Private m_dcItemSalePriceLevel5 As Global.System.Data.DataColumn
        ''' <summary>
        ''' A Boolean column, distinct from the Date held in ItemPriceEffectiveDate.
        ''' </summary>
        Private m_dcItemPriceEffective As Global.System.Data.DataColumn

        ''' <summary>
        ''' The name is set before InitClass adds the columns, and the BeginInit/EndInit pair lets
        ''' the table finish initialising only after all twelve columns exist.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iItemPrice"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Adds no columns and does not call InitVars, so the column fields stay Nothing until
        ''' InitVars runs on a table that has the columns. Example: with the table's Locale en-AU
        ''' and the DataSet's en-US the ToString names differ and Locale is copied; equal names
        ''' leave the table following the DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Copied unconditionally, unlike the three settings compared above.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Returns the field as it stands; all twelve column properties are plain reads of the
        ''' fields set by InitClass or InitVars.
        ''' </summary>
        Public ReadOnly Property ItemPriceIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemPriceID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property ItemPriceEffectiveDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemPriceEffectiveDate
            End Get
        End Property

        Public ReadOnly Property ItemCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemCost
            End Get
        End Property

        Public ReadOnly Property ItemAverageCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemAverageCost
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePrice
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceLevel1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePriceLevel1
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceLevel2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePriceLevel2
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceLevel3Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePriceLevel3
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceLevel4Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePriceLevel4
            End Get
        End Property

        Public ReadOnly Property ItemSalePriceLevel5Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemSalePriceLevel5
            End Get
        End Property

        Public ReadOnly Property ItemPriceEffectiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemPriceEffective
            End Get
        End Property

        ''' <summary>
        ''' Must run after the columns exist. Columns(name) yields Nothing for a name that is not
        ''' there, so a renamed or missing column leaves its field Nothing without an error here,
        ''' and the failure appears later in the row property that uses it.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcItemPriceID = MyBase.Columns("ItemPriceID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcItemPriceEffectiveDate = MyBase.Columns("ItemPriceEffectiveDate")
            Me.m_dcItemCost = MyBase.Columns("ItemCost")
            Me.m_dcItemAverageCost = MyBase.Columns("ItemAverageCost")
            Me.m_dcItemSalePrice = MyBase.Columns("ItemSalePrice")
            Me.m_dcItemSalePriceLevel1 = MyBase.Columns("ItemSalePriceLevel1")
            Me.m_dcItemSalePriceLevel2 = MyBase.Columns("ItemSalePriceLevel2")
            Me.m_dcItemSalePriceLevel3 = MyBase.Columns("ItemSalePriceLevel3")
            Me.m_dcItemSalePriceLevel4 = MyBase.Columns("ItemSalePriceLevel4")
            Me.m_dcItemSalePriceLevel5 = MyBase.Columns("ItemSalePriceLevel5")
            Me.m_dcItemPriceEffective = MyBase.Columns("ItemPriceEffective")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcItemPriceID = New Global.System.Data.DataColumn("ItemPriceID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' The table rejects DBNull in ItemPriceID when a row is added or its edit ends; the
            ' other eleven columns accept DBNull, which the typed row getters cannot cast.
            Me.m_dcItemPriceID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemPriceID)
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcItemPriceEffectiveDate = New Global.System.Data.DataColumn("ItemPriceEffectiveDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemPriceEffectiveDate)
            ' The cost and all six sale price columns are Decimal, which keeps base-ten amounts
            ' exact, e.g. 0.1 + 0.2 gives exactly 0.3.
            Me.m_dcItemCost = New Global.System.Data.DataColumn("ItemCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemCost)
            Me.m_dcItemAverageCost = New Global.System.Data.DataColumn("ItemAverageCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemAverageCost)
            Me.m_dcItemSalePrice = New Global.System.Data.DataColumn("ItemSalePrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePrice)
            Me.m_dcItemSalePriceLevel1 = New Global.System.Data.DataColumn("ItemSalePriceLevel1", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePriceLevel1)
            Me.m_dcItemSalePriceLevel2 = New Global.System.Data.DataColumn("ItemSalePriceLevel2", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePriceLevel2)
            Me.m_dcItemSalePriceLevel3 = New Global.System.Data.DataColumn("ItemSalePriceLevel3", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePriceLevel3)
            Me.m_dcItemSalePriceLevel4 = New Global.System.Data.DataColumn("ItemSalePriceLevel4", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePriceLevel4)
            Me.m_dcItemSalePriceLevel5 = New Global.System.Data.DataColumn("ItemSalePriceLevel5", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemSalePriceLevel5)
            Me.m_dcItemPriceEffective = New Global.System.Data.DataColumn("ItemPriceEffective", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemPriceEffective)
        End Sub

        ''' <summary>
        ''' DataTable.NewRow and loading through an adapter create rows here, so every row in this
        ''' table is a clsDriItemPrice, which TypedTableBase then enumerates as that type.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriItemPrice(builder)
        End Function

        ''' <summary>
        ''' Tells the DataTable which row class it holds, matching the type created in
        ''' NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriItemPrice)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriItemPrice

        ''' <summary>
        ''' A DataRowBuilder comes only from the table creating a row, so this runs from
        ''' NewRowFromBuilder and Me.Table is a clsDtiItemPrice; caching it spares a cast on each
        ''' property access.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiItemPrice = CType(Me.Table, clsDtiItemPrice)
        End Sub

        Public Property ItemPriceID() As Long
            Get
                ' ItemPriceID rejects DBNull, so once the row is in the table this cast has a Long
                ' to convert.
                Return CType(Me(Me.m_dtiItemPrice.ItemPriceIDColumn), Long)
            End Get
            Set(value As Long)
                ' Assigning through the DataRow indexer checks the value against the Long column
                ' and, for a row already in the table, marks it Modified.
                Me(Me.m_dtiItemPrice.ItemPriceIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                ' ItemID allows DBNull, and on such a row this cast throws InvalidCastException;
                ' IsNull(ItemIDColumn) tells that case apart beforehand.
                Return CType(Me(Me.m_dtiItemPrice.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiItemPrice.ItemIDColumn) = value
            End Set
        End Property

        Public Property ItemPriceEffectiveDate() As Date
            Get
                ' Throws InvalidCastException when ItemPriceEffectiveDate is DBNull, because the
                ' column allows it and a Date cannot be Nothing here.
                Return CType(Me(Me.m_dtiItemPrice.ItemPriceEffectiveDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiItemPrice.ItemPriceEffectiveDateColumn) = value
            End Set
        End Property

        Public Property ItemCost() As Decimal
            Get
                ' ItemCost allows DBNull, and on such a row this cast to Decimal throws rather
                ' than giving 0.
                Return CType(Me(Me.m_dtiItemPrice.ItemCostColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiItemPrice.ItemCostColumn) = value
            End Set
        End Property

    End Class

End Class
