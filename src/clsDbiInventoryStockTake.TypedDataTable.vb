' Defines the typed DataTable for iInventoryStockTake rows, with columns for an ID, a date, a user
' name, an inventory ID and a previous and current quantity. The default constructor names the
' table after the database table and builds its columns inside a BeginInit/EndInit pair. A second
' constructor takes over the name and schema settings of an existing table. The column properties
' return the stored DataColumn fields, so callers can index rows by column object rather than by
' name.
Partial Friend NotInheritable Class clsDbiInventoryStockTake

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryStockTake

        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryStockTake"
            ' BeginInit and EndInit bracket InitClass so that the column setup is applied as one
            ' initialization step.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Builds a table shaped like an existing one. The table passed in must belong to a
        ''' DataSet, because its DataSet's CaseSensitive, Locale and Namespace are read below.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by name through ToString, so two CultureInfo objects for the
            ' same culture count as equal and nothing is copied.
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
        ''' Every call returns the same DataColumn object; index rows with it, as in
        ''' row(tbl.InventoryStockTakeIDColumn), instead of by column name.
        ''' </summary>
        Public ReadOnly Property InventoryStockTakeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeID
            End Get
        End Property

        Public ReadOnly Property InventoryStockTakeDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeDate
            End Get
        End Property

        Public ReadOnly Property InventoryStockTakeUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeUserName
            End Get
        End Property

        Public ReadOnly Property InventoryStockTakeInventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeInventoryID
            End Get
        End Property

        Public ReadOnly Property InventoryStockTakePreviousQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakePreviousQty
            End Get
        End Property

        Public ReadOnly Property InventoryStockTakeCurrentQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryStockTakeCurrentQty
            End Get
        End Property

    End Class

End Class
