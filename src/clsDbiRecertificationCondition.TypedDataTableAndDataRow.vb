' Holds a typed table of recertification conditions, its typed row and the event-argument class
' for its row events. The table builds four required columns. It creates every row through
' NewRowFromBuilder, so each row it holds is a clsDriRecertificationCondition. It re-raises the
' standard change and delete notifications as typed events after the base handlers have run. Each
' row caches its owning table when built, and reads and writes its values through that table,
' casting to the property's type on the way out.
Partial Friend NotInheritable Class clsDbiRecertificationCondition

    Partial Friend Class clsDtiRecertificationCondition
        Inherits TypedTableBase(Of clsDriRecertificationCondition)

        ''' <summary>
        ''' Column references set once by InitClass, kept so the columns can be reached without a
        ''' name lookup.
        ''' </summary>
        Private m_dcRecertificationConditionID As DataColumn
        Private m_dcRecertificationCondition As DataColumn
        Private m_dcRecertificationConditionOrder As DataColumn
        Private m_dcRecertificationConditionIsActive As DataColumn

        ''' <summary>
        ''' Each event is raised only after the matching base notification, and only when at least
        ''' one handler is attached, because the checks below read the event's backing field.
        ''' </summary>
        Public Event iRecertificationConditionRowChanging As iRecertificationConditionRowChangeEventHandler
        Public Event iRecertificationConditionRowChanged As iRecertificationConditionRowChangeEventHandler
        Public Event iRecertificationConditionRowDeleting As iRecertificationConditionRowChangeEventHandler
        Public Event iRecertificationConditionRowDeleted As iRecertificationConditionRowChangeEventHandler

        ''' <summary>
        ''' Adds the columns in a fixed order, which fixes their ordinals. Each column is mapped as
        ''' an XML element and rejects DBNull, so all four values must be set before a row can be
        ''' added to the table.
        ''' </summary>
        Private Sub InitClass()
            ' Column RecertificationConditionID
            Me.m_dcRecertificationConditionID = New DataColumn("RecertificationConditionID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            Me.m_dcRecertificationConditionID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationConditionID)
            ' Column RecertificationCondition
            Me.m_dcRecertificationCondition = New DataColumn("RecertificationCondition", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRecertificationCondition.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationCondition)
            ' Column RecertificationConditionOrder
            Me.m_dcRecertificationConditionOrder = New DataColumn("RecertificationConditionOrder", GetType(Integer), Nothing, MappingType.Element)
            Me.m_dcRecertificationConditionOrder.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationConditionOrder)
            ' Column RecertificationConditionIsActive
            Me.m_dcRecertificationConditionIsActive = New DataColumn("RecertificationConditionIsActive", GetType(Boolean), Nothing, MappingType.Element)
            Me.m_dcRecertificationConditionIsActive.AllowDBNull = False

            Me.Columns.Add(Me.m_dcRecertificationConditionIsActive)
        End Sub

        ' Create a new typed row
        Public Function NewiRecertificationConditionRow() As clsDriRecertificationCondition
            ' NewRow goes through NewRowFromBuilder, so the cast always holds. The row returned is
            ' detached and is not yet in Rows.
            Return CType(Me.NewRow, clsDriRecertificationCondition)
        End Function
        ' Create the typed row
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            ' Every row this table creates comes from here, which is why the event overrides below
            ' can cast e.Row to the typed row.
            Return New clsDriRecertificationCondition(builder)
        End Function
        ' Get the typed rowtype
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriRecertificationCondition)
        End Function
        ' Call the events
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base call comes first, so untyped RowChanged handlers see the change before the
            ' typed event fires.
            MyBase.OnRowChanged(e)
            If Not (Me.iRecertificationConditionRowChangedEvent Is Nothing) Then
                RaiseEvent iRecertificationConditionRowChanged(Me, New clsDtiRecertificationConditionRowChangeEventArgs(CType(e.Row, clsDriRecertificationCondition), e.Action))
            End If
        End Sub
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.iRecertificationConditionRowChangingEvent Is Nothing) Then
                RaiseEvent iRecertificationConditionRowChanging(Me, New clsDtiRecertificationConditionRowChangeEventArgs(CType(e.Row, clsDriRecertificationCondition), e.Action))
            End If
        End Sub
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If Not (Me.iRecertificationConditionRowDeletedEvent Is Nothing) Then
                RaiseEvent iRecertificationConditionRowDeleted(Me, New clsDtiRecertificationConditionRowChangeEventArgs(CType(e.Row, clsDriRecertificationCondition), e.Action))
            End If
        End Sub
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If Not (Me.iRecertificationConditionRowDeletingEvent Is Nothing) Then
                RaiseEvent iRecertificationConditionRowDeleting(Me, New clsDtiRecertificationConditionRowChangeEventArgs(CType(e.Row, clsDriRecertificationCondition), e.Action))
            End If
        End Sub

        Public Sub RemoveiRecertificationConditionRow(ByVal row As clsDriRecertificationCondition)
            ' Rows.Remove takes the row out of the collection outright and leaves it Detached
            ' rather than marking it Deleted, so no pending delete remains for a later update to
            ' send.
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iRecertificationConditionRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRecertificationConditionRowChangeEventArgs)

    End Class

#Region "Typed DataRow"

    Friend Class clsDriRecertificationCondition
        Inherits DataRow

        ''' <summary>
        ''' Set once in the constructor from the builder's table; every property below reads and
        ''' writes through it.
        ''' </summary>
        Private m_dtiRecertificationCondition As clsDtiRecertificationCondition

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor has already attached the row to its table through the builder,
            ' so this cast yields the owning typed table.
            Me.m_dtiRecertificationCondition = CType(Me.Table, clsDtiRecertificationCondition)
        End Sub

        Public Property RecertificationConditionID() As Guid
            Get
                Dim value As Object
                value = Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionIDColumn)
                If value Is Nothing Then
                    Return Nothing
                Else
                    Return CType(value, Guid)
                End If
            End Get
            Set(ByVal value As Guid)
                Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionIDColumn) = value
            End Set
        End Property

        Public Property RecertificationCondition() As String
            Get
                ' The value is cast as stored. On a new row whose value was never assigned the
                ' item is DBNull, and the cast throws InvalidCastException instead of returning an
                ' empty string.
                Return CType(Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionColumn), String)
            End Get
            Set(ByVal value As String)
                Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionColumn) = value
            End Set
        End Property

        Public Property RecertificationConditionOrder() As Integer
            Get
                ' A DBNull here likewise throws rather than reading as zero, because the cast does
                ' no conversion from DBNull.
                Return CType(Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionOrderColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionOrderColumn) = value
            End Set
        End Property

        Public Property RecertificationConditionIsActive() As Boolean
            Get
                Return CType(Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionIsActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.Item(Me.m_dtiRecertificationCondition.RecertificationConditionIsActiveColumn) = value
            End Set
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Immutable carrier for the typed row events: the row and the action are fixed in the
    ''' constructor and exposed read-only.
    ''' </summary>
    Friend Class clsDtiRecertificationConditionRowChangeEventArgs
        Inherits EventArgs


        Private eventRow As clsDriRecertificationCondition
        Private eventAction As DataRowAction


        Public Sub New(ByVal row As clsDriRecertificationCondition, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriRecertificationCondition
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Passed through unchanged from the DataRowChangeEventArgs, for example Add when a row
        ''' joins the table or Delete during deletion.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
