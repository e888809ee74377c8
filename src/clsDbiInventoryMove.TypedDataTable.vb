' Binds the typed inventory-move table to its seven columns by name and lets it be built from
' another table's settings. The copy constructor takes the table name and only the options that
' differ from the source's DataSet, plus prefix and minimum capacity; it adds no columns. InitVars
' then looks up each column in the table's own collection and stores it in the field the matching
' ...Column property returns. So InitVars must run after columns with those names exist.
Partial Friend NotInheritable Class clsDbiInventoryMove

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryMove

        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryMove"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The source table must belong to a DataSet. table.DataSet is read without a check, so a
        ''' standalone table raises NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name. For example, a table in fr-FR under a DataSet
            ' in en-US gets fr-FR, while equal names leave Locale inherited.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied whatever the DataSet holds.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Each ...Column property returns the field last set by InitVars. It is Nothing if
        ''' InitVars has not run or found no column of that name.
        ''' </summary>
        Public ReadOnly Property InventoryMoveIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveID
            End Get
        End Property

        Public ReadOnly Property InventoryMoveDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveDate
            End Get
        End Property

        Public ReadOnly Property InventoryMoveUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveUserName
            End Get
        End Property

        Public ReadOnly Property InventoryMoveInventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveInventoryID
            End Get
        End Property

        Public ReadOnly Property InventoryMoveQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveQty
            End Get
        End Property

        Public ReadOnly Property inventoryMoveSiteNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcinventoryMoveSiteName
            End Get
        End Property

        Public ReadOnly Property InventoryMoveLocationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryMoveLocationName
            End Get
        End Property

        ''' <summary>
        ''' A name not present in Columns yields Nothing, so a missing column leaves its field
        ''' Nothing instead of raising an error here.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcInventoryMoveID = MyBase.Columns("InventoryMoveID")
            Me.m_dcInventoryMoveDate = MyBase.Columns("InventoryMoveDate")
            Me.m_dcInventoryMoveUserName = MyBase.Columns("InventoryMoveUserName")
            Me.m_dcInventoryMoveInventoryID = MyBase.Columns("InventoryMoveInventoryID")
            Me.m_dcInventoryMoveQty = MyBase.Columns("InventoryMoveQty")
            Me.m_dcinventoryMoveSiteName = MyBase.Columns("inventoryMoveSiteName")
            Me.m_dcInventoryMoveLocationName = MyBase.Columns("InventoryMoveLocationName")
        End Sub

    End Class

End Class
