' Defines the typed table for return-item rows inside clsDbiReturnItem. It keeps seven column
' fields, ReturnItemID through ReturnQty, exposes them through read-only properties, and has an
' index that yields rows typed as clsDriReturnItem. A table can be made new with its schema, from
' another table's settings, or by deserialization. Deserialization and Clone both call InitVars so
' the fields refer to this instance's own columns.
Partial Friend NotInheritable Class clsDbiReturnItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiReturnItem

        ''' <summary>
        ''' The name is set first, then BeginInit and EndInit wrap InitClass so the column set is
        ''' built as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iReturnItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' The table passed in must belong to a DataSet, since its DataSet is read without a check.
        ''' CaseSensitive, Locale and Namespace are copied only when they differ from that
        ''' DataSet's, so matching values stay inherited. Prefix and MinimumCapacity are always
        ''' copied, and no columns or rows are copied.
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
        ''' The base constructor restores the columns from the stream, so InitVars only has to look
        ''' them up by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property ReturnItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReturnItemID
            End Get
        End Property

        Public ReadOnly Property ReturnDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReturnDate
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property SerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialNumber
            End Get
        End Property

        Public ReadOnly Property ReturnQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcReturnQty
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws from Rows; the cast expects the row to be a
        ''' clsDriReturnItem.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriReturnItem
            Get
                Return CType(Me.Rows(index), clsDriReturnItem)
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone builds the copy through CreateInstance, so the cast holds; InitVars then
        ''' binds the clone's fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiReturnItem = CType(MyBase.Clone, clsDtiReturnItem)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiReturnItem
        End Function

        ''' <summary>
        ''' Each column is looked up by name; a name missing from Columns leaves its field Nothing,
        ''' and the matching Column property then returns Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcReturnItemID = MyBase.Columns("ReturnItemID")
            Me.m_dcReturnDate = MyBase.Columns("ReturnDate")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcSerialNumber = MyBase.Columns("SerialNumber")
            Me.m_dcReturnQty = MyBase.Columns("ReturnQty")
        End Sub

    End Class

End Class
