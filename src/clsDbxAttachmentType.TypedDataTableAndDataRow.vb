' Defines a typed table of attachment types, each row holding a non-null Long ID and a non-null
' String description. Rows made by the table come back as the typed row class through the row
' builder. Each row caches its owning table so its properties can reach that table's column
' objects. The row-event overrides let the base class raise its standard events first, then raise
' matching typed events carrying the row and action. Cloning creates a fresh instance and then
' rebinds the column fields by name.
Partial Friend Class clsDbxAttachmentType

    Partial Friend Class clsDtxAttachmentType
        Inherits Data.TypedTableBase(Of clsDrxAttachmentType)

        ''' <summary>
        ''' Cached column objects used by the typed accessors; they must be reset by InitVars
        ''' whenever the table's columns come from elsewhere, as in Clone.
        ''' </summary>
        Private m_dcAttachmentTypeID As DataColumn
        Private m_dcAttachmentTypeDescription As DataColumn

        Public ReadOnly Property AttachmentTypeDescriptionColumn() As DataColumn
            Get
                Return m_dcAttachmentTypeDescription
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrxAttachmentType
            Get
                Dim drv As DataRow = Rows.Item(index)
                ' Rows of this table are built through NewRowFromBuilder, so the cast holds for
                ' every row; an index outside 0 to Count - 1 throws in Rows.Item before the cast.
                Return CType(drv, clsDrxAttachmentType)
            End Get
        End Property

        Public Event xAttachmentTypeRowChanging As xAttachmentTypeRowChangeEventHandler

        Public Event xAttachmentTypeRowChanged As xAttachmentTypeRowChangeEventHandler

        Public Event xAttachmentTypeRowDeleting As xAttachmentTypeRowChangeEventHandler

        Public Event xAttachmentTypeRowDeleted As xAttachmentTypeRowChangeEventHandler

        Public Overloads Sub AddxAttachmentTypeRow(ByVal row As clsDrxAttachmentType)
            Rows.Add(row)
        End Sub

        Public Overloads Function AddxAttachmentTypeRow(ByVal AttachmentTypeID As Long, ByVal AttachmentTypeDescription As String) As clsDrxAttachmentType
            Dim rowxAttachmentTypeRow As clsDrxAttachmentType = CType(Me.NewRow, clsDrxAttachmentType)
            ' The order must match the column order set in InitClass, ID first and description
            ' second: for example (3, "Invoice") puts 3 in AttachmentTypeID.
            Dim columnValuesArray() As Object = New Object() {AttachmentTypeID, AttachmentTypeDescription}
            rowxAttachmentTypeRow.ItemArray = columnValuesArray
            ' Adding the row raises the changing and changed events, which pass through the
            ' overrides below to the typed events.
            Rows.Add(rowxAttachmentTypeRow)
            Return rowxAttachmentTypeRow
        End Function

        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtxAttachmentType = CType(MyBase.Clone, clsDtxAttachmentType)
            ' The base clone copies the columns into the new instance from CreateInstance, so the
            ' fields are rebound here to point at the clone's own columns.
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtxAttachmentType()
        End Function

        Friend Sub InitVars()
            ' The string indexer returns Nothing for an unknown name, so a renamed column leaves
            ' its field empty instead of failing here.
            m_dcAttachmentTypeID = Columns("AttachmentTypeID")
            m_dcAttachmentTypeDescription = Columns("AttachmentTypeDescription")
        End Sub

        Private Sub InitClass()

            'AttachmentTypeID
            m_dcAttachmentTypeID = New DataColumn("AttachmentTypeID", GetType(Long), Nothing, MappingType.Element)
            ' Disallowing nulls makes the table reject any row whose value here is DBNull, so
            ' callers must supply both values.
            m_dcAttachmentTypeID.AllowDBNull = False
            Columns.Add(m_dcAttachmentTypeID)

            'AttachmentTypeDescription
            m_dcAttachmentTypeDescription = New DataColumn("AttachmentTypeDescription", GetType(String), Nothing, MappingType.Element)
            m_dcAttachmentTypeDescription.AllowDBNull = False
            Columns.Add(m_dcAttachmentTypeDescription)

        End Sub

        Public Function NewxAttachmentTypeRow() As clsDrxAttachmentType
            Return CType(Me.NewRow, clsDrxAttachmentType)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' The row constructor reads Me.Table, so the builder must belong to this table for the
            ' cached reference to be valid.
            Return New clsDrxAttachmentType(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrxAttachmentType)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call runs first, so handlers of the untyped events run before handlers of
            ' the typed ones.
            MyBase.OnRowChanged(e)
            RaiseEvent xAttachmentTypeRowChanged(Me, New clsDtxAttachmentTypeRowChangeEventArgs(CType(e.Row, clsDrxAttachmentType), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xAttachmentTypeRowChanging(Me, New clsDtxAttachmentTypeRowChangeEventArgs(CType(e.Row, clsDrxAttachmentType), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xAttachmentTypeRowDeleted(Me, New clsDtxAttachmentTypeRowChangeEventArgs(CType(e.Row, clsDrxAttachmentType), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xAttachmentTypeRowDeleting(Me, New clsDtxAttachmentTypeRowChangeEventArgs(CType(e.Row, clsDrxAttachmentType), e.Action))
        End Sub

        Public Sub RemovexAttachmentTypeRow(ByVal row As clsDrxAttachmentType)
            ' Remove takes the row out of the collection entirely rather than marking it deleted.
            Rows.Remove(row)
        End Sub

        Public Delegate Sub xAttachmentTypeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxAttachmentTypeRowChangeEventArgs)

    End Class

    Friend Class clsDrxAttachmentType
        Inherits DataRow

        Private m_dtxAttachmentType As clsDtxAttachmentType

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' Cached once, because a row's table does not change after it is built.
            m_dtxAttachmentType = CType(Me.Table, clsDtxAttachmentType)
        End Sub

        Public Property AttachmentTypeID() As Long
            Get
                ' On a new row whose value was never set, the stored value is DBNull and CLng
                ' throws.
                Return CLng(Me(m_dtxAttachmentType.AttachmentTypeIDColumn))
            End Get
            Set(ByVal value As Long)
                Me(m_dtxAttachmentType.AttachmentTypeIDColumn) = value
            End Set
        End Property

        Public Property AttachmentTypeDescription() As String
            Get
                Return CStr(Me(m_dtxAttachmentType.AttachmentTypeDescriptionColumn))
            End Get
            Set(ByVal value As String)
                Me(m_dtxAttachmentType.AttachmentTypeDescriptionColumn) = value
            End Set
        End Property

    End Class

    Friend Class clsDtxAttachmentTypeRowChangeEventArgs
        Inherits EventArgs

        Private eventRow As clsDrxAttachmentType
        Private eventAction As DataRowAction

        ''' <summary>
        ''' The args only hold the row and action they are given; the event raisers create a new
        ''' instance for each event.
        ''' </summary>
        Public Sub New(ByVal row As clsDrxAttachmentType, ByVal action As DataRowAction)
            eventRow = row
            eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxAttachmentType
            Get
                Return eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return eventAction
            End Get
        End Property

    End Class

End Class
