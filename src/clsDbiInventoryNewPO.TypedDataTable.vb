' Supplies the typed table for new purchase order rows. One constructor names the table
' iInventoryNewPO and builds it through InitClass between BeginInit and EndInit. The other copies
' a source table's name and settings. Read-only properties hand out the column objects for the ID,
' dates, user name, number and ship-to values, so callers can index rows by column object instead
' of by column name.
Partial Friend NotInheritable Class clsDbiInventoryNewPO

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryNewPO

        ''' <summary>
        ''' InitClass must run between BeginInit and EndInit so that initialization finishes only
        ''' after the columns are in place.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryNewPO"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' This constructor reads table.DataSet, so the source table has to belong to a DataSet. No
        ''' columns are created here.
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
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' Each of these properties returns its field unchanged, so it gives whatever column object
        ''' was last stored in that field.
        ''' </summary>
        Public ReadOnly Property InventoryNewPOIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOID
            End Get
        End Property

        Public ReadOnly Property InventoryNewPODateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPODate
            End Get
        End Property

        Public ReadOnly Property InventoryNewPOUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOUserName
            End Get
        End Property

        Public ReadOnly Property InventoryNewPONoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPONo
            End Get
        End Property

        Public ReadOnly Property InventoryNewPODatePlacedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPODatePlaced
            End Get
        End Property

        Public ReadOnly Property InventoryNewPODateRequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPODateRequired
            End Get
        End Property

        Public ReadOnly Property InventoryNewPOShipToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOShipTo
            End Get
        End Property

    End Class

End Class
