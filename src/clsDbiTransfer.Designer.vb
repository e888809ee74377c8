Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbiTransfer

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiTransfer
        Inherits Global.System.Data.TypedTableBase(Of clsDriTransfer)

        Private m_dcTransferID As Global.System.Data.DataColumn

        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn

        Private m_dcTransferQty As Global.System.Data.DataColumn

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property TransferIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTransferID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property TransferQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTransferQty
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDriTransfer
            Get
                Return CType(Me.Rows(index), clsDriTransfer)
            End Get
        End Property

        Public Event iTransferRowChanging As iTransferRowChangeEventHandler

        Public Event iTransferRowChanged As iTransferRowChangeEventHandler

        Public Event iTransferRowDeleting As iTransferRowChangeEventHandler

        Public Event iTransferRowDeleted As iTransferRowChangeEventHandler

        Public Overloads Sub AddiTransferRow(ByVal row As clsDriTransfer)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddiTransferRow(ByVal TransferID As Long, ByVal InventoryItemTrackingID As Long, ByVal TransferQty As Integer) As clsDriTransfer
            Dim rowclsDriTransfer As clsDriTransfer = CType(Me.NewRow, clsDriTransfer)
            Dim columnValuesArray() As Object = New Object() {TransferID, InventoryItemTrackingID, TransferQty}
            rowclsDriTransfer.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDriTransfer)
            Return rowclsDriTransfer
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTransfer = CType(MyBase.Clone, clsDtiTransfer)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTransfer
        End Function

        Friend Sub InitVars()
            Me.m_dcTransferID = MyBase.Columns("TransferID")
            Me.m_dcInventoryItemTrackingID = MyBase.Columns("InventoryItemTrackingID")
            Me.m_dcTransferQty = MyBase.Columns("TransferQty")
        End Sub

        Private Sub InitClass()
            Me.m_dcTransferID = New Global.System.Data.DataColumn("TransferID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTransferID.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcTransferID)
            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcInventoryItemTrackingID.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)
            Me.m_dcTransferQty = New Global.System.Data.DataColumn("TransferQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTransferQty.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcTransferQty)
        End Sub

        Public Function NewiTransferRow() As clsDriTransfer
            Return CType(Me.NewRow, clsDriTransfer)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTransfer(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTransfer)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.iTransferRowChangedEvent) Is Nothing) Then
                RaiseEvent iTransferRowChanged(Me, New clsDtiTransferRowChangeEventArgs(CType(e.Row, clsDriTransfer), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iTransferRowChangingEvent) Is Nothing) Then
                RaiseEvent iTransferRowChanging(Me, New clsDtiTransferRowChangeEventArgs(CType(e.Row, clsDriTransfer), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iTransferRowDeletedEvent) Is Nothing) Then
                RaiseEvent iTransferRowDeleted(Me, New clsDtiTransferRowChangeEventArgs(CType(e.Row, clsDriTransfer), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iTransferRowDeletingEvent) Is Nothing) Then
                RaiseEvent iTransferRowDeleting(Me, New clsDtiTransferRowChangeEventArgs(CType(e.Row, clsDriTransfer), e.Action))
            End If
        End Sub

        Public Sub RemoveiTransferRow(ByVal row As clsDriTransfer)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iTransferRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTransferRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTransfer
        Inherits Global.System.Data.DataRow

        Private m_dtiTransfer As clsDtiTransfer

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTransfer = CType(Me.Table, clsDtiTransfer)
        End Sub

        Public Property TransferID() As Long
            Get
                Return CType(Me(Me.m_dtiTransfer.TransferIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiTransfer.TransferIDColumn) = value
            End Set
        End Property

        Public Property InventoryItemTrackingID() As Long
            Get
                Return CType(Me(Me.m_dtiTransfer.InventoryItemTrackingIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiTransfer.InventoryItemTrackingIDColumn) = value
            End Set
        End Property

        Public Property TransferQty() As Integer
            Get
                Return CType(Me(Me.m_dtiTransfer.TransferQtyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiTransfer.TransferQtyColumn) = value
            End Set
        End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTransferRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriTransfer

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriTransfer, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTransfer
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
