' Defines the typed in-memory form of iPurchaseOrder. It has three parts: a table class that
' builds fifteen columns, a row class with one property per column, and a DataSet holding one such
' table. Only PurchaseOrderID is non-null. Every other row getter turns the InvalidCastException
' raised on DBNull into a StrongTypingException that names the column, so callers check IsNull
' first where a null is possible. The DataSet creates the table in InitClass. InitVars runs after
' Clone and whenever a table or relation is removed, and it finds the table again by name so that
' the cached field and the table's column fields stay current.
Partial Friend NotInheritable Class clsDbiPurchaseOrder

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiPurchaseOrder
        Inherits Global.System.Data.TypedTableBase(Of clsDriPurchaseOrder)

        ''' <summary>
        ''' Cached column objects used by the row properties. InitClass sets them for a new table,
        ''' and InitVars sets them again after cloning.
        ''' </summary>
        Private m_dcPurchaseOrderID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderNo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderDateRequired As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderIsClosed As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderNote As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderDatePlaced As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderStatus As Global.System.Data.DataColumn
        Private m_dciSupplierCompanyID As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderRequisitioner As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderConfirmingTo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderShipTo As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderShipvia As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderSupplierName As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderSupplierEmail As Global.System.Data.DataColumn
        Private m_dcPurchaseOrderModified As Global.System.Data.DataColumn

        ''' <summary>
        ''' The name iPurchaseOrder matches the table GetDataSet fills and the name the DataSet's
        ''' InitVars looks up.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iPurchaseOrder"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Each column property returns its cached field, which is Nothing if InitVars ran on a
        ''' table without that column.
        ''' </summary>
        Public ReadOnly Property PurchaseOrderIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderNo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderDateRequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderDateRequired
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderIsClosedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderIsClosed
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderNote
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderDatePlacedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderDatePlaced
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderStatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderStatus
            End Get
        End Property

        Public ReadOnly Property iSupplierCompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dciSupplierCompanyID
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderRequisitionerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderRequisitioner
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderConfirmingToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderConfirmingTo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderShipToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderShipTo
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderShipviaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderShipvia
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderSupplierNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderSupplierName
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderSupplierEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderSupplierEmail
            End Get
        End Property

        Public ReadOnly Property PurchaseOrderModifiedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPurchaseOrderModified
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone makes the new table through CreateInstance, so this cast to the typed
            ' class holds.
            Dim cln As clsDtiPurchaseOrder = CType(MyBase.Clone, clsDtiPurchaseOrder)
            ' Rebinds the fields to the clone's own columns. Otherwise row properties on the clone
            ' would index this table's columns.
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone create this typed class rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiPurchaseOrder
        End Function

        ''' <summary>
        ''' Called by Clone and by the DataSet's InitVars. Each lookup is by name, so a column
        ''' renamed in InitClass must be renamed here too.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPurchaseOrderID = MyBase.Columns("PurchaseOrderID")
            Me.m_dcPurchaseOrderNo = MyBase.Columns("PurchaseOrderNo")
            Me.m_dcPurchaseOrderDateRequired = MyBase.Columns("PurchaseOrderDateRequired")
            Me.m_dcPurchaseOrderIsClosed = MyBase.Columns("PurchaseOrderIsClosed")
            Me.m_dcPurchaseOrderNote = MyBase.Columns("PurchaseOrderNote")
            Me.m_dcPurchaseOrderDatePlaced = MyBase.Columns("PurchaseOrderDatePlaced")
            Me.m_dcPurchaseOrderStatus = MyBase.Columns("PurchaseOrderStatus")
            Me.m_dciSupplierCompanyID = MyBase.Columns("iSupplierCompanyID")
            Me.m_dcPurchaseOrderRequisitioner = MyBase.Columns("PurchaseOrderRequisitioner")
            Me.m_dcPurchaseOrderConfirmingTo = MyBase.Columns("PurchaseOrderConfirmingTo")
            Me.m_dcPurchaseOrderShipTo = MyBase.Columns("PurchaseOrderShipTo")
            Me.m_dcPurchaseOrderShipvia = MyBase.Columns("PurchaseOrderShipvia")
            Me.m_dcPurchaseOrderSupplierName = MyBase.Columns("PurchaseOrderSupplierName")
            Me.m_dcPurchaseOrderSupplierEmail = MyBase.Columns("PurchaseOrderSupplierEmail")
            Me.m_dcPurchaseOrderModified = MyBase.Columns("PurchaseOrderModified")
        End Sub

        ''' <summary>
        ''' The order of the columns here becomes the table's column order.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcPurchaseOrderID = New Global.System.Data.DataColumn("PurchaseOrderID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' Only the ID rejects DBNull. The other columns keep the default and allow nulls,
            ' which the row getters deal with.
            Me.m_dcPurchaseOrderID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPurchaseOrderID)

            Me.m_dcPurchaseOrderNo = New Global.System.Data.DataColumn("PurchaseOrderNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderNo)

            Me.m_dcPurchaseOrderDateRequired = New Global.System.Data.DataColumn("PurchaseOrderDateRequired", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderDateRequired)

            ' Boolean in memory, while the queries elsewhere in this class compare it with 0 and 1
            ' in SQL.
            Me.m_dcPurchaseOrderIsClosed = New Global.System.Data.DataColumn("PurchaseOrderIsClosed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderIsClosed)

            Me.m_dcPurchaseOrderNote = New Global.System.Data.DataColumn("PurchaseOrderNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderNote)

            ' GetDataSet filters on this date.
            Me.m_dcPurchaseOrderDatePlaced = New Global.System.Data.DataColumn("PurchaseOrderDatePlaced", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderDatePlaced)

            Me.m_dcPurchaseOrderStatus = New Global.System.Data.DataColumn("PurchaseOrderStatus", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderStatus)

            Me.m_dciSupplierCompanyID = New Global.System.Data.DataColumn("iSupplierCompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dciSupplierCompanyID)

            Me.m_dcPurchaseOrderRequisitioner = New Global.System.Data.DataColumn("PurchaseOrderRequisitioner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderRequisitioner)

            Me.m_dcPurchaseOrderConfirmingTo = New Global.System.Data.DataColumn("PurchaseOrderConfirmingTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderConfirmingTo)

            Me.m_dcPurchaseOrderShipTo = New Global.System.Data.DataColumn("PurchaseOrderShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderShipTo)

            Me.m_dcPurchaseOrderShipvia = New Global.System.Data.DataColumn("PurchaseOrderShipvia", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderShipvia)

            Me.m_dcPurchaseOrderSupplierName = New Global.System.Data.DataColumn("PurchaseOrderSupplierName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderSupplierName)

            Me.m_dcPurchaseOrderSupplierEmail = New Global.System.Data.DataColumn("PurchaseOrderSupplierEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderSupplierEmail)

            Me.m_dcPurchaseOrderModified = New Global.System.Data.DataColumn("PurchaseOrderModified", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPurchaseOrderModified)
        End Sub

        ''' <summary>
        ''' Rows are created only through this override, so each row's Table is this typed class and
        ''' the row constructor's cast holds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriPurchaseOrder(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type it holds.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriPurchaseOrder)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriPurchaseOrder
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once; every property reads its column through it.
        ''' </summary>
        Private m_dtiPurchaseOrder As clsDtiPurchaseOrder

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPurchaseOrder = CType(Me.Table, clsDtiPurchaseOrder)
        End Sub

        ''' <summary>
        ''' Read with no DBNull guard because the column disallows null. This is the value the
        ''' shared methods match in their PurchaseOrderID WHERE clauses.
        ''' </summary>
        Public Property PurchaseOrderID() As Long
            Get
                Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull number fails the String conversion, and that failure is rethrown as a
        ''' StrongTypingException rather than returning Nothing. GetPurchaseOrderNumberByID instead
        ''' maps the same null to an empty string.
        ''' </summary>
        Public Property PurchaseOrderNo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderNo' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' DBNull cannot become a Date, so a missing required date surfaces as a
        ''' StrongTypingException whose inner exception is the cast error.
        ''' </summary>
        Public Property PurchaseOrderDateRequired() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderDateRequiredColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderDateRequired' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderDateRequiredColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A null flag throws here, whereas the SQL in GetDataSet treats a null flag as open.
        ''' </summary>
        Public Property PurchaseOrderIsClosed() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderIsClosedColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderIsClosed' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderIsClosedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the given string as-is, with no length or content checks in this
        ''' class.
        ''' </summary>
        Public Property PurchaseOrderNote() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderNote' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderNoteColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored value including any time of day, unlike the whole-day
        ''' bounds GetDataSet applies to this column.
        ''' </summary>
        Public Property PurchaseOrderDatePlaced() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderDatePlacedColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderDatePlaced' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderDatePlacedColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Status is free text; this class applies no list of allowed values.
        ''' </summary>
        Public Property PurchaseOrderStatus() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderStatusColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderStatus' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderStatusColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike PurchaseOrderID, this Long column allows nulls, so its getter has the DBNull
        ''' guard.
        ''' </summary>
        Public Property iSupplierCompanyID() As Long
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.iSupplierCompanyIDColumn), Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'iSupplierCompanyID' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As Long)
                Me(Me.m_dtiPurchaseOrder.iSupplierCompanyIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The string properties from here to the supplier email share one pattern: a direct cast
        ''' on read, a StrongTypingException on DBNull and a plain assignment on write.
        ''' </summary>
        Public Property PurchaseOrderRequisitioner() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderRequisitionerColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderRequisitioner' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderRequisitionerColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderConfirmingTo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderConfirmingToColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderConfirmingTo' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderConfirmingToColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderShipTo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderShipToColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderShipTo' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderShipToColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The spelling with lowercase "via" must stay identical to the strings in InitClass and
        ''' InitVars, which find the column by that name.
        ''' </summary>
        Public Property PurchaseOrderShipvia() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderShipviaColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderShipvia' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderShipviaColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Held on the order as text, apart from iSupplierCompanyID; nothing in this class keeps
        ''' the two in step.
        ''' </summary>
        Public Property PurchaseOrderSupplierName() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderSupplierNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderSupplierName' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderSupplierNameColumn) = value
            End Set
        End Property

        Public Property PurchaseOrderSupplierEmail() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderSupplierEmailColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderSupplierEmail' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderSupplierEmailColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this class updates this date when other columns change.
        ''' </summary>
        Public Property PurchaseOrderModified() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiPurchaseOrder.PurchaseOrderModifiedColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PurchaseOrderModified' in table 'iPurchaseOrder' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                Me(Me.m_dtiPurchaseOrder.PurchaseOrderModifiedColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiPurchaseOrder
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The single table this DataSet holds. InitVars resets it, and it is Nothing once that table
    ''' has been removed.
    ''' </summary>
    Private dtiPurchaseOrder As clsDbiPurchaseOrder.clsDtiPurchaseOrder

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' The handler is attached after InitClass has added the table, so that addition never
        ' reaches SchemaChanged.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Hidden from the property grid, while designer serialization still writes the table's
    ''' contents.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iPurchaseOrder() As clsDbiPurchaseOrder.clsDtiPurchaseOrder
        Get
            Return Me.dtiPurchaseOrder
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base clone is a new instance of this class, so the cast holds.
        Dim cln As clsDsiPurchaseOrder = CType(MyBase.Clone, clsDsiPurchaseOrder)
        ' InitVars finds the clone's own table by name, so the clone's field does not keep
        ' pointing at this DataSet's table.
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' Tables returns Nothing for a missing name, and CType passes Nothing through, which the
        ' next check allows for.
        Me.dtiPurchaseOrder = CType(MyBase.Tables("iPurchaseOrder"), clsDbiPurchaseOrder.clsDtiPurchaseOrder)
        If (Not (Me.dtiPurchaseOrder) Is Nothing) Then
            ' Column fields are rebound only while the table exists.
            Me.dtiPurchaseOrder.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Sets the DataSet name, an empty prefix and a fixed XML namespace, used when the data is
        ' written as XML.
        Me.DataSetName = "iPurchaseOrder"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iPurchaseOrder.xsd"
        ' Constraints are checked as rows change rather than being suspended.
        Me.EnforceConstraints = True
        ' Creates the typed table, whose constructor builds all fifteen columns before it is
        ' added.
        Me.dtiPurchaseOrder = New clsDbiPurchaseOrder.clsDtiPurchaseOrder
        MyBase.Tables.Add(Me.dtiPurchaseOrder)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals rebind, which stops the field from holding a table that is no longer in
        ' the collection. Additions are ignored.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
