' Typed ADO.NET table, row and event-argument classes for assembly kit items. The table raises a
' typed deleting event that wraps each DataRowChangeEventArgs in
' clsDtiAssemblyKitItemRowChangeEventArgs, and it removes rows directly from its Rows collection.
' Each row caches its owning table when built and reads or writes its four columns through that
' table's column objects, converting values with CType.
Partial Friend NotInheritable Class clsDbiAssemblyKitItem

    Partial Friend Class clsDtiAssemblyKitItem
        Inherits TypedTableBase(Of clsDriAssemblyKitItem)
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' Runs after the base handler, so untyped RowDeleting subscribers are notified before
            ' typed ones; the cast assumes every row in this table is a clsDriAssemblyKitItem.
            RaiseEvent iAssemblyKitItemRowDeleting(Me, New clsDtiAssemblyKitItemRowChangeEventArgs(CType(e.Row,clsDriAssemblyKitItem), e.Action))
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveiAssemblyKitItemRow(ByVal row As clsDriAssemblyKitItem)
            ' DataRowCollection.Remove drops the row from the table instead of leaving it marked
            ' Deleted, so no pending change is kept for it.
            Me.Rows.Remove(row)
        End Sub
        
        Public Delegate Sub iAssemblyKitItemRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiAssemblyKitItemRowChangeEventArgs)
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriAssemblyKitItem
        Inherits DataRow
        
        Private m_dtiAssemblyKitItem As clsDtiAssemblyKitItem
        
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The builder has already attached the row to its table, so Me.Table is the creating
            ' clsDtiAssemblyKitItem, and every property below reads its column from this cached
            ' reference.
            Me.m_dtiAssemblyKitItem = CType(Me.Table,clsDtiAssemblyKitItem)
        End Sub
        
        Public Property AssemblyKitItemID() As Long
            Get
                ' A DBNull cell makes this conversion throw, since Long has no null value, and the
                ' other getters behave the same way.
                Return CType(Me(Me.m_dtiAssemblyKitItem.AssemblyKitItemIDColumn),Long)
            End Get
            Set
                Me(Me.m_dtiAssemblyKitItem.AssemblyKitItemIDColumn) = value
            End Set
        End Property
        
        Public Property AssemblyKitID() As Integer
            Get
                Return CType(Me(Me.m_dtiAssemblyKitItem.AssemblyKitIDColumn),Integer)
            End Get
            Set
                Me(Me.m_dtiAssemblyKitItem.AssemblyKitIDColumn) = value
            End Set
        End Property
        
        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiAssemblyKitItem.ItemIDColumn),Long)
            End Get
            Set
                Me(Me.m_dtiAssemblyKitItem.ItemIDColumn) = value
            End Set
        End Property
        
        Public Property AssemblyKitItemQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiAssemblyKitItem.AssemblyKitItemQuantityColumn),Integer)
            End Get
            Set
                Me(Me.m_dtiAssemblyKitItem.AssemblyKitItemQuantityColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiAssemblyKitItemRowChangeEventArgs
        Inherits EventArgs
        
        Private eventRow As clsDriAssemblyKitItem
        
        Private eventAction As DataRowAction
        
        Public Sub New(ByVal row As clsDriAssemblyKitItem, ByVal action As DataRowAction)
            MyBase.New
            ' Row and action are fixed at construction and are exposed only through read-only
            ' properties.
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As clsDriAssemblyKitItem
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
