' Declares a typed table for iAssemblyKitItem rows with four columns: a Long key that rejects
' DBNull, a kit ID, an item ID and a quantity. The parameterless constructor names the table and
' builds its columns through InitClass. The constructor that takes a DataTable copies only naming
' and capacity settings from an existing table and adds no columns, so InitVars must bind the
' fields afterwards to columns of the same names. Each row the table makes is a
' clsDriAssemblyKitItem, and the column properties hand out the cached fields.
Partial Friend NotInheritable Class clsDbiAssemblyKitItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiAssemblyKitItem

        Private m_dcAssemblyKitItemID As Global.System.Data.DataColumn
        Private m_dcAssemblyKitID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcAssemblyKitItemQuantity As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iAssemblyKitItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The table passed must belong to a DataSet, because its settings are compared with those
        ''' of table.DataSet; no columns are created here.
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
            ' Prefix and MinimumCapacity are copied unconditionally, since neither is compared
            ' with the DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property AssemblyKitItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAssemblyKitItemID
            End Get
        End Property

        Public ReadOnly Property AssemblyKitIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAssemblyKitID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property AssemblyKitItemQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAssemblyKitItemQuantity
            End Get
        End Property

        Public Event iAssemblyKitItemRowDeleting As iAssemblyKitItemRowChangeEventHandler

        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcAssemblyKitItemID = MyBase.Columns("AssemblyKitItemID")
            Me.m_dcAssemblyKitID = MyBase.Columns("AssemblyKitID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcAssemblyKitItemQuantity = MyBase.Columns("AssemblyKitItemQuantity")
        End Sub

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcAssemblyKitItemID = New Global.System.Data.DataColumn("AssemblyKitItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAssemblyKitItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAssemblyKitItemID)
            ' AssemblyKitID is typed Integer while the key and item IDs are Long, so a kit ID
            ' above Integer.MaxValue cannot be stored in this column.
            Me.m_dcAssemblyKitID = New Global.System.Data.DataColumn("AssemblyKitID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAssemblyKitID)
            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)
            Me.m_dcAssemblyKitItemQuantity = New Global.System.Data.DataColumn("AssemblyKitItemQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAssemblyKitItemQuantity)
        End Sub

        ''' <summary>
        ''' Rows created by NewRow or by a fill are clsDriAssemblyKitItem instances, the same type
        ''' GetRowType reports.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriAssemblyKitItem(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriAssemblyKitItem)
        End Function

    End Class

End Class
