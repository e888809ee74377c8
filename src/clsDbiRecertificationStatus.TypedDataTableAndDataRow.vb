' Defines a typed table with four non-nullable columns (a Guid ID, a string status, an Int32 order
' and a Boolean active flag), the row type it produces, and the event-args type used to report row
' changes. The table overrides NewRowFromBuilder and GetRowType so the rows it creates are
' clsDriRecertificationStatus instances. Each row caches its owning table in its constructor and
' uses it to reach the column objects in its typed properties. Base row change and delete
' notifications are re-raised as typed events that carry the typed row and its DataRowAction.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data

Partial Friend NotInheritable Class clsDbiRecertificationStatus



    Partial Friend Class clsDtiRecertificationStatus
        Inherits System.Data.TypedTableBase(Of clsDriRecertificationStatus)
#Region " Class Member Declarations "
        ''' <summary>
        ''' The column fields are assigned in InitClass and stay Nothing until it runs.
        ''' </summary>
        Private m_dcRecertificationStatusID As DataColumn
        Private m_dcRecertificationStatus As DataColumn
        Private m_dcRecertificationStatusOrder As DataColumn
        Private m_dcRecertificationStatusIsActive As DataColumn
#End Region


#Region " Class Support Functions "
        ''' <summary>
        ''' Creates each column as an XML element with no expression, marks it non-nullable and adds
        ''' it to Columns in a fixed order, so the ordinals are ID 0, status 1, order 2 and active
        ''' 3. A second call would throw, because Columns.Add rejects a duplicate column name.
        ''' </summary>
        Private Sub InitClass()
            '
            ' Init the m_dcRecertificationStatusID column.
            '
            Me.m_dcRecertificationStatusID = New DataColumn("RecertificationStatusID", GetType(System.Guid), Nothing, System.Data.MappingType.Element)
            ' No column sets a DefaultValue, so a new row starts with DBNull in each one. Adding
            ' the row to the table, or ending an edit, throws until the caller has set all four
            ' values.
            Me.m_dcRecertificationStatusID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationStatusID)
            '
            ' Init the RecertificationStatus column.
            '
            Me.m_dcRecertificationStatus = New DataColumn("RecertificationStatus", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcRecertificationStatus.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationStatus)
            '
            ' Init the RecertificationStatusOrder column.
            '
            Me.m_dcRecertificationStatusOrder = New DataColumn("RecertificationStatusOrder", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcRecertificationStatusOrder.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationStatusOrder)
            '
            ' Init the RecertificationStatusIsActive column.
            '
            Me.m_dcRecertificationStatusIsActive = New DataColumn("RecertificationStatusIsActive", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            Me.m_dcRecertificationStatusIsActive.AllowDBNull = False
            Me.Columns.Add(Me.m_dcRecertificationStatusIsActive)
        End Sub
#End Region

#Region " Class Methods "
        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, so this cast succeeds. The row stays detached
        ''' until it is added to Rows.
        ''' </summary>
        Public Function NewiRecertificationStatusRow() As clsDriRecertificationStatus
            Return CType(Me.NewRow, clsDriRecertificationStatus)
        End Function

        ''' <summary>
        ''' The base DataTable calls this whenever it materialises a row, which is what gives this
        ''' table typed rows.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDriRecertificationStatus(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class to expect, for example when it allocates row
        ''' arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDriRecertificationStatus)
        End Function

        ''' <summary>
        ''' The base is called first, so the standard RowChanged event fires before the typed one.
        ''' The cast holds because rows come from NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iRecertificationStatusRowChanged(Me, New clsDtiRecertificationStatusRowChangeEventArgs(CType(e.Row, clsDriRecertificationStatus), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iRecertificationStatusRowChanging(Me, New clsDtiRecertificationStatusRowChangeEventArgs(CType(e.Row, clsDriRecertificationStatus), e.Action))
        End Sub

        ''' <summary>
        ''' Deleting fires before the row is marked deleted and Deleted fires after. Once a row is
        ''' deleted, its typed properties throw, because they read the current version.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iRecertificationStatusRowDeleted(Me, New clsDtiRecertificationStatusRowChangeEventArgs(CType(e.Row, clsDriRecertificationStatus), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iRecertificationStatusRowDeleting(Me, New clsDtiRecertificationStatusRowChangeEventArgs(CType(e.Row, clsDriRecertificationStatus), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove amounts to Delete followed by AcceptChanges, so no Deleted row is left for
        ''' an update to send. The row must belong to this table.
        ''' </summary>
        Public Sub RemoveiRecertificationStatusRow(ByVal row As clsDriRecertificationStatus)
            Me.Rows.Remove(row)
        End Sub
#End Region


#Region " Delegate Declarations "
        ''' <summary>
        ''' All four events share this signature and differ only in when they fire.
        ''' </summary>
        Public Delegate Sub iRecertificationStatusRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRecertificationStatusRowChangeEventArgs)
#End Region

#Region " Class Events "
        Public Event iRecertificationStatusRowChanging As iRecertificationStatusRowChangeEventHandler
        Public Event iRecertificationStatusRowChanged As iRecertificationStatusRowChangeEventHandler
        Public Event iRecertificationStatusRowDeleting As iRecertificationStatusRowChangeEventHandler
        Public Event iRecertificationStatusRowDeleted As iRecertificationStatusRowChangeEventHandler
#End Region

    End Class

    Friend Class clsDriRecertificationStatus
        Inherits DataRow
#Region " Class Member Declarations "
        ''' <summary>
        ''' Cached once in the constructor so the properties can reach the column objects without
        ''' casting Me.Table again.
        ''' </summary>
        Private m_dtiRecertificationStatus As clsDtiRecertificationStatus
#End Region

#Region " Class Constructor "
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The builder has already bound the row to its table, so Me.Table is the typed table
            ' at this point.
            Me.m_dtiRecertificationStatus = CType(Me.Table, clsDtiRecertificationStatus)
        End Sub
#End Region

#Region " Class Properties "
        Public Property RecertificationStatusID() As Guid
            Get
                Dim _val As Object = Me(Me.m_dtiRecertificationStatus.RecertificationStatusIDColumn)
                If _val Is Nothing Then
                    Return Nothing
                Else
                    Return CType(_val, Guid)
                End If
            End Get
            Set(ByVal Value As Guid)
                ' Assigning through the indexer on a row that is already in the table raises
                ' RowChanging and RowChanged at once, unless the caller has called BeginEdit.
                Me(Me.m_dtiRecertificationStatus.RecertificationStatusIDColumn) = Value
            End Set
        End Property

        Public Property RecertificationStatus() As String
            Get
                ' CStr throws on DBNull, so reading an unset value on a new row fails here instead
                ' of returning Nothing.
                Return CStr(Me(Me.m_dtiRecertificationStatus.RecertificationStatusColumn))
            End Get
            Set(ByVal Value As String)
                Me(Me.m_dtiRecertificationStatus.RecertificationStatusColumn) = Value
            End Set
        End Property

        Public Property RecertificationStatusOrder() As Int32
            Get
                ' Like the other getters, this conversion throws if the column still holds DBNull.
                Return CType(Me(Me.m_dtiRecertificationStatus.RecertificationStatusOrderColumn), Int32)
            End Get
            Set(ByVal Value As Int32)
                Me(Me.m_dtiRecertificationStatus.RecertificationStatusOrderColumn) = Value
            End Set
        End Property

        Public Property RecertificationStatusIsActive() As Boolean
            Get
                Return CType(Me(Me.m_dtiRecertificationStatus.RecertificationStatusIsActiveColumn), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me(Me.m_dtiRecertificationStatus.RecertificationStatusIsActiveColumn) = Value
            End Set
        End Property

#End Region


    End Class

    Friend Class clsDtiRecertificationStatusRowChangeEventArgs
        Inherits EventArgs
#Region " Class Member Declarations "
        Private eventRow As clsDriRecertificationStatus
        Private eventAction As DataRowAction
#End Region

#Region " Class Constructor "
        ''' <summary>
        ''' The arguments are stored as given. Action is the base DataRowAction, for example Add for
        ''' an insert, Change for an edit and Delete for a delete.
        ''' </summary>
        Public Sub New(ByVal row As clsDriRecertificationStatus, ByVal action As DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub
#End Region

#Region " Class Properties "

        Public ReadOnly Property Row() As clsDriRecertificationStatus
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
#End Region

    End Class

End Class
