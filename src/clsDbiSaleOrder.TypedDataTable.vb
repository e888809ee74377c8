' Defines the typed table for sale-order rows inside clsDbiSaleOrder. It holds eight column
' fields, SaleOrderID through SaleOrderIsInactive, read-only properties that return them, a Count
' that mirrors Rows.Count, and an index that casts rows to clsDriSaleOrder. Construction takes one
' of three paths: new with its schema, settings copied from another table, or deserialization
' followed by InitVars.
Partial Friend NotInheritable Class clsDbiSaleOrder

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiSaleOrder

        ''' <summary>
        ''' BeginInit and EndInit bracket InitClass so the columns are added as one initialization
        ''' step after the table name is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iSaleOrder"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The table passed in must belong to a DataSet, whose settings are read unchecked.
        ''' CaseSensitive, Locale and Namespace are set only where the table differs from its
        ''' DataSet, and Locales are compared by their string form. Only settings are copied, not
        ''' columns or rows.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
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

        ''' <summary>
        ''' Columns come back from the serialized data; InitVars then points the fields at them by
        ''' name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property SaleOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderID
            End Get
        End Property

        Public ReadOnly Property SaleOrderNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderNo
            End Get
        End Property

        Public ReadOnly Property iCustomerCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciCustomerCompanyID
            End Get
        End Property

        Public ReadOnly Property SaleOrderDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderDate
            End Get
        End Property

        Public ReadOnly Property SaleOrderDeliveryNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderDeliveryNote
            End Get
        End Property

        Public ReadOnly Property SaleOrderGeneralNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderGeneralNote
            End Get
        End Property

        Public ReadOnly Property SaleOrderIsClosedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderIsClosed
            End Get
        End Property

        Public ReadOnly Property SaleOrderIsInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSaleOrderIsInactive
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Throws from Rows when index is outside 0 to Count - 1, and from CType if the row is not
        ''' a clsDriSaleOrder.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriSaleOrder
            Get
                Return CType(Me.Rows(index), clsDriSaleOrder)
            End Get
        End Property

        ''' <summary>
        ''' The typed change events share the iSaleOrderRowChangeEventHandler signature, so handlers
        ''' get the row already typed rather than as a plain DataRow.
        ''' </summary>
        Public Event iSaleOrderRowChanging As iSaleOrderRowChangeEventHandler

        Public Event iSaleOrderRowChanged As iSaleOrderRowChangeEventHandler

        Public Event iSaleOrderRowDeleting As iSaleOrderRowChangeEventHandler

    End Class

End Class
