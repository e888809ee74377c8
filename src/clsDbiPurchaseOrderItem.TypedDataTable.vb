' Typed DataTable for purchase order lines stored in iPurchaseOrderItem, exposing each column as a
' DataColumn property so callers can index rows by column object instead of by name. The
' parameterless constructor names the table and builds its columns between BeginInit and EndInit,
' so the schema is complete before anyone reads a column. The table-taking constructor copies only
' naming and settings from an existing table, and copies case sensitivity, locale and namespace
' only where they differ from that table's DataSet. The column properties return cached fields
' that the column-building code fills in.
Partial Friend NotInheritable Class clsDbiPurchaseOrderItem

    Partial Friend Class clsDtiPurchaseOrderItem

        Public Sub New()
            MyBase.New()
            Me.TableName = "iPurchaseOrderItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' The source table must belong to a DataSet, because its DataSet settings are read for
            ' comparison; a table with no DataSet makes these comparisons throw.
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
        ''' Returns the cached column field, which is Nothing until the columns have been built or
        ''' bound.
        ''' </summary>
        Public ReadOnly Property PurchaseOrderItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemQty
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemReceivedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemReceivedQty
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemModifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemModified
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderCost
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderItemCommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderItemComment
            End Get
        End Property

    End Class

End Class
