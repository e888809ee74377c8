Partial Friend NotInheritable Class clsDbiRecertificationSignage

    Partial Friend Class clsDtiRecertificationSignage
        Inherits Global.System.Data.TypedTableBase(Of clsDriRecertificationSignage)

        Private m_dcRecertificationSignageID As Global.System.Data.DataColumn

        Private m_dcRecertificationSignage As Global.System.Data.DataColumn

        Private m_dcRecertificationSignageOrder As Global.System.Data.DataColumn

        Private m_dcRecertificationSignageIsActive As Global.System.Data.DataColumn

        Public Event iRecertificationSignageRowChanging As iRecertificationSignageRowChangeEventHandler

        Public Event iRecertificationSignageRowChanged As iRecertificationSignageRowChangeEventHandler

        Public Event iRecertificationSignageRowDeleting As iRecertificationSignageRowChangeEventHandler

        Public Event iRecertificationSignageRowDeleted As iRecertificationSignageRowChangeEventHandler

        Private Sub InitClass()
            Me.m_dcRecertificationSignageID = New Global.System.Data.DataColumn("RecertificationSignageID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRecertificationSignageID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationSignageID)
            Me.m_dcRecertificationSignage = New Global.System.Data.DataColumn("RecertificationSignage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRecertificationSignage.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationSignage)
            Me.m_dcRecertificationSignageOrder = New Global.System.Data.DataColumn("RecertificationSignageOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRecertificationSignageOrder.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationSignageOrder)
            Me.m_dcRecertificationSignageIsActive = New Global.System.Data.DataColumn("RecertificationSignageIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRecertificationSignageIsActive.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationSignageIsActive)
        End Sub

        Public Function NewiRecertificationSignageRow() As clsDriRecertificationSignage
            Return CType(Me.NewRow, clsDriRecertificationSignage)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriRecertificationSignage(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriRecertificationSignage)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.iRecertificationSignageRowChangedEvent) Is Nothing) Then
                RaiseEvent iRecertificationSignageRowChanged(Me, New clsDtiRecertificationSignageRowChangeEventArgs(CType(e.Row, clsDriRecertificationSignage), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iRecertificationSignageRowChangingEvent) Is Nothing) Then
                RaiseEvent iRecertificationSignageRowChanging(Me, New clsDtiRecertificationSignageRowChangeEventArgs(CType(e.Row, clsDriRecertificationSignage), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iRecertificationSignageRowDeletedEvent) Is Nothing) Then
                RaiseEvent iRecertificationSignageRowDeleted(Me, New clsDtiRecertificationSignageRowChangeEventArgs(CType(e.Row, clsDriRecertificationSignage), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iRecertificationSignageRowDeletingEvent) Is Nothing) Then
                RaiseEvent iRecertificationSignageRowDeleting(Me, New clsDtiRecertificationSignageRowChangeEventArgs(CType(e.Row, clsDriRecertificationSignage), e.Action))
            End If
        End Sub

        Public Sub RemoveiRecertificationSignageRow(ByVal row As clsDriRecertificationSignage)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub iRecertificationSignageRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRecertificationSignageRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriRecertificationSignage
        Inherits Global.System.Data.DataRow

        Private m_dtiRecertificationSignage As clsDtiRecertificationSignage

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiRecertificationSignage = CType(Me.Table, clsDtiRecertificationSignage)
        End Sub

        Public Property RecertificationSignageID() As System.Guid
            Get
                Dim eValue As Object = Me(Me.m_dtiRecertificationSignage.RecertificationSignageIDColumn)
                If (eValue Is Nothing) Then
                    Return CType(Nothing, Global.System.Guid)
                Else
                    Return CType(eValue, Global.System.Guid)
                End If
            End Get
            Set(ByVal value As System.Guid)
                Me(Me.m_dtiRecertificationSignage.RecertificationSignageIDColumn) = value
            End Set
        End Property

        Public Property RecertificationSignage() As String
            Get
                Return CType(Me(Me.m_dtiRecertificationSignage.RecertificationSignageColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiRecertificationSignage.RecertificationSignageColumn) = value
            End Set
        End Property

        Public Property RecertificationSignageOrder() As Integer
            Get
                Return CType(Me(Me.m_dtiRecertificationSignage.RecertificationSignageOrderColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiRecertificationSignage.RecertificationSignageOrderColumn) = value
            End Set
        End Property

        Public Property RecertificationSignageIsActive() As Boolean
            Get
                Return CType(Me(Me.m_dtiRecertificationSignage.RecertificationSignageIsActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiRecertificationSignage.RecertificationSignageIsActiveColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    ''' Row event argument class
    '''</summary>
    Friend Class clsDtiRecertificationSignageRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriRecertificationSignage

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriRecertificationSignage, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriRecertificationSignage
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
