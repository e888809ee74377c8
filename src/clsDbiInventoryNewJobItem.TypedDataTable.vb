' Defines the typed table for new job item rows, with six columns and the hooks that make each of
' its rows a clsDriInventoryNewJobItem. The parameterless constructor names the table
' iInventoryNewJobItem and builds the columns in InitClass, between BeginInit and EndInit. The
' other constructor copies only a source table's name and settings. InitVars rebinds the column
' fields by name to whatever columns the table holds at that moment. The column properties, and
' the rows that read through them, use whichever of these paths last set the fields.
Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryNewJobItem

        ''' <summary>
        ''' Each field holds the DataColumn object that the matching property returns, so rows can
        ''' index their values by column object rather than by name.
        ''' </summary>
        Private m_dcInventoryNewJobItemID As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobItemDate As Global.System.Data.DataColumn
        Private m_dcInventoryNewJobItemUserName As Global.System.Data.DataColumn
        Private m_dcNewJobNo As Global.System.Data.DataColumn
        Private m_dcNewJobItemNo As Global.System.Data.DataColumn
        Private m_dcNewJobItemQty As Global.System.Data.DataColumn

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so the table finishes initializing only
        ''' after all six columns have been added.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryNewJobItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The source table must belong to a DataSet, because table.DataSet is read in each
        ''' comparison below. Only the name and settings are taken here; no columns are created.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name. For example, en-US on both the table and the
            ' DataSet counts as equal, so the table keeps following the DataSet.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Unlike the three settings above, Prefix and MinimumCapacity are copied whatever
            ' their value.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Handing out the column object lets callers look up or index row values without repeating
        ''' the column name as a string.
        ''' </summary>
        Public ReadOnly Property InventoryNewJobItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobItemID
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobItemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobItemDate
            End Get
        End Property

        Public ReadOnly Property InventoryNewJobItemUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewJobItemUserName
            End Get
        End Property

        Public ReadOnly Property NewJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNewJobNo
            End Get
        End Property

        Public ReadOnly Property NewJobItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNewJobItemNo
            End Get
        End Property

        Public ReadOnly Property NewJobItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNewJobItemQty
            End Get
        End Property

        ''' <summary>
        ''' If the table has no column of a given name, the collection indexer returns Nothing, so
        ''' that field and its property become Nothing.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcInventoryNewJobItemID = MyBase.Columns("InventoryNewJobItemID")
            Me.m_dcInventoryNewJobItemDate = MyBase.Columns("InventoryNewJobItemDate")
            Me.m_dcInventoryNewJobItemUserName = MyBase.Columns("InventoryNewJobItemUserName")
            Me.m_dcNewJobNo = MyBase.Columns("NewJobNo")
            Me.m_dcNewJobItemNo = MyBase.Columns("NewJobItemNo")
            Me.m_dcNewJobItemQty = MyBase.Columns("NewJobItemQty")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcInventoryNewJobItemID = New Global.System.Data.DataColumn("InventoryNewJobItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryNewJobItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcInventoryNewJobItemID)
            Me.m_dcInventoryNewJobItemDate = New Global.System.Data.DataColumn("InventoryNewJobItemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobItemDate)
            Me.m_dcInventoryNewJobItemUserName = New Global.System.Data.DataColumn("InventoryNewJobItemUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryNewJobItemUserName)
            Me.m_dcNewJobNo = New Global.System.Data.DataColumn("NewJobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcNewJobNo)
            Me.m_dcNewJobItemNo = New Global.System.Data.DataColumn("NewJobItemNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcNewJobItemNo)
            Me.m_dcNewJobItemQty = New Global.System.Data.DataColumn("NewJobItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcNewJobItemQty)
        End Sub

        ''' <summary>
        ''' The base table calls this for every new row, whether it comes from NewRow or from a
        ''' Fill, so each row of this table is a clsDriInventoryNewJobItem.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriInventoryNewJobItem(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it creates arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriInventoryNewJobItem)
        End Function

    End Class

End Class
