' Gives typed access to sale order item rows. clsDriSaleOrderItem exposes four column values as
' strongly typed properties, each reading or writing the row through a column object held on its
' owning table. clsDtiSaleOrderItemRowChangeEventArgs pairs one of these rows with the
' DataRowAction that changed it, so row-change handlers get the typed row rather than a plain
' DataRow.
Imports System.Xml.Schema
Imports System.ComponentModel

Partial Friend NotInheritable Class clsDbiSaleOrderItem

#Region "	Classes "

    Partial Friend Class clsDriSaleOrderItem
        Inherits DataRow

#Region "	Members "
        ''' <summary>
        ''' Table whose column objects the properties use as indexers. Every getter and setter reads
        ''' through it, so it has to refer to the table that owns this row before any property is
        ''' used.
        ''' </summary>
        Private m_dtiSaleOrderItem As clsDbiSaleOrderItem.clsDtiSaleOrderItem
#End Region

        Public Property ItemID() As Long
            Get
                ' CType throws an InvalidCastException when the cell holds DBNull, so reading an
                ' item ID that was never set fails instead of returning zero.
                Return CType(Me(Me.m_dtiSaleOrderItem.ItemIDColumn), Long)
            End Get
            Set(ByVal Value As Long)
                ' Writing through the DataRow indexer lets the table apply the column's type
                ' conversion, constraints and change tracking to the new value.
                Me(Me.m_dtiSaleOrderItem.ItemIDColumn) = Value
            End Set
        End Property
        Public Property SaleOrderItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtiSaleOrderItem.SaleOrderItemQtyColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtiSaleOrderItem.SaleOrderItemQtyColumn) = Value
            End Set
        End Property
        Public Property SaleOrderItemPrice() As Decimal
            Get
                Return CType(Me(Me.m_dtiSaleOrderItem.SaleOrderItemPriceColumn), Decimal)
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.m_dtiSaleOrderItem.SaleOrderItemPriceColumn) = Value
            End Set
        End Property
        Public Property SaleOrderItemPickedQty() As Integer
            Get
                Return CType(Me(Me.m_dtiSaleOrderItem.SaleOrderItemPickedQtyColumn), Integer)
            End Get
            Set(ByVal Value As Integer)
                Me(Me.m_dtiSaleOrderItem.SaleOrderItemPickedQtyColumn) = Value
            End Set
        End Property
    End Class

    Friend Class clsDtiSaleOrderItemRowChangeEventArgs
        Inherits EventArgs
        Private eventRow As clsDriSaleOrderItem
        Private eventAction As DataRowAction

        ''' <summary>
        ''' The row and action are only captured here; the read-only properties below hand them back
        ''' unchanged to handlers.
        ''' </summary>
        Public Sub New(ByVal row As clsDriSaleOrderItem, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriSaleOrderItem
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

#End Region

End Class
