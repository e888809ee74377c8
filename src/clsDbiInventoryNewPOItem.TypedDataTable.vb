' Provides the typed table for new purchase order item rows. One constructor names the table
' iInventoryNewPOItem and builds its columns; another copies a source table's settings. The
' read-only column properties let rows and callers index values by column object rather than by
' name. Four row events, covering changing, changed, deleting and deleted, are all typed with one
' handler delegate.
Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiInventoryNewPOItem

        ''' <summary>
        ''' The build happens inside BeginInit/EndInit, so the table leaves initialization only once
        ''' InitClass has run.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iInventoryNewPOItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The source table must sit in a DataSet, because table.DataSet is read in every
        ''' comparison. Only the name and settings are copied.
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
        ''' Returns the stored column object, so row values can be indexed by it.
        ''' </summary>
        Public ReadOnly Property InventoryNewPOItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOItemID
            End Get
        End Property

        Public ReadOnly Property InventoryNewPOItemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOItemDate
            End Get
        End Property

        Public ReadOnly Property InventoryNewPOItemUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOItemUserName
            End Get
        End Property

        Public ReadOnly Property InventoryNewPOItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryNewPOItemQty
            End Get
        End Property

        Public ReadOnly Property NewPONoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNewPONo
            End Get
        End Property

        Public ReadOnly Property NewPOItemNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNewPOItemNo
            End Get
        End Property

        ''' <summary>
        ''' All four events share one handler delegate type, so a single method with that signature
        ''' can handle any of them.
        ''' </summary>
        Public Event iInventoryNewPOItemRowChanging As iInventoryNewPOItemRowChangeEventHandler
        Public Event iInventoryNewPOItemRowChanged As iInventoryNewPOItemRowChangeEventHandler
        Public Event iInventoryNewPOItemRowDeleting As iInventoryNewPOItemRowChangeEventHandler
        Public Event iInventoryNewPOItemRowDeleted As iInventoryNewPOItemRowChangeEventHandler

    End Class

End Class
