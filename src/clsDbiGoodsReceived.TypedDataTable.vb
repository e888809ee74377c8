' Constructs the typed goods-received table, exposes its seven columns and rebinds the column
' fields. The default constructor names the table iGoodsReceived and runs InitClass between
' BeginInit and EndInit. The second constructor takes the name and table-level settings of an
' existing table. InitVars then points each column field at the table's column of the same name,
' and the Column properties return those fields.
Partial Friend NotInheritable Class clsDbiGoodsReceived

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiGoodsReceived

        Public Sub New()
            MyBase.New()
            Me.TableName = "iGoodsReceived"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' No columns or rows are copied. The table must belong to a DataSet, because table.DataSet
        ''' is read in each test.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Only settings that differ from the owning DataSet are copied, so the others keep
            ' following the DataSet.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, so a table and a DataSet that are both on
            ' de-DE leave Locale unset.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property GoodsReceivedIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGoodsReceivedID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderID
            End Get
        End Property

        Public ReadOnly Property GoodsReceivedDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGoodsReceivedDateTime
            End Get
        End Property

        Public ReadOnly Property GoodsReceivedNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGoodsReceivedNote
            End Get
        End Property

        Public ReadOnly Property GoodsReceivedQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcGoodsReceivedQty
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property iEmployeeContactContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciEmployeeContactContactID
            End Get
        End Property

        ''' <summary>
        ''' Call this only after the columns exist. For a name the table lacks, the lookup yields
        ''' Nothing, and the matching Column property then returns Nothing as well.
        ''' </summary>
        Friend Sub InitVars()
            ' The lookup is by name, so each field is bound to the column of the same name.
            Me.m_dcGoodsReceivedID = MyBase.Columns("GoodsReceivedID")
            Me.m_dcPurchaseOrderID = MyBase.Columns("PurchaseOrderID")
            Me.m_dcGoodsReceivedDateTime = MyBase.Columns("GoodsReceivedDateTime")
            Me.m_dcGoodsReceivedNote = MyBase.Columns("GoodsReceivedNote")
            Me.m_dcGoodsReceivedQty = MyBase.Columns("GoodsReceivedQty")
            ' Column-name lookup in a DataColumnCollection ignores case, so a column named itemid
            ' also binds here.
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dciEmployeeContactContactID = MyBase.Columns("iEmployeeContactContactID")
        End Sub

    End Class

End Class
