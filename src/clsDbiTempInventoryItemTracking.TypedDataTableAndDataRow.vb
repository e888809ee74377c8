' Declares the typed table for iTempInventoryItemTracking data: a required Long key, a nullable
' Long and a nullable Boolean, cached in fields that typed rows read through. The columns are
' built in InitClass. After a clone, a copy from another table or deserialization, InitVars
' rebinds them by name. Base row notifications are raised again as typed events, with the row cast
' to clsDriTempInventoryItemTracking. The row constructor here captures the owning typed table
' when each row is created.
Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTempInventoryItemTracking
        Inherits Global.System.Data.TypedTableBase(Of clsDriTempInventoryItemTracking)

        ''' <summary>
        ''' Column cache that InitClass fills. InitVars finds each column again by name and leaves
        ''' Nothing where a name is absent.
        ''' </summary>
        Private m_dcTempInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcInventoryItemTrackingID As Global.System.Data.DataColumn
        Private m_dcTempInventoryItemTrackingSelected As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iTempInventoryItemTracking"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table settings only, no columns or rows. CaseSensitive, Locale and Namespace are
        ''' taken only where they differ from the source's DataSet, which must exist because it is
        ''' dereferenced.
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

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base restores the serialized columns, then InitVars binds the fields to them.
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property TempInventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property InventoryItemTrackingIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryItemTrackingID
            End Get
        End Property

        Public ReadOnly Property TempInventoryItemTrackingSelectedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempInventoryItemTrackingSelected
            End Get
        End Property

        ''' <summary>
        ''' Includes rows marked Deleted that have not yet been accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Valid indexes run from 0 to Count - 1. The cast holds because NewRowFromBuilder creates
        ''' each row as the typed class.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTempInventoryItemTracking
            Get
                Return CType(Me.Rows(index), clsDriTempInventoryItemTracking)
            End Get
        End Property

        ''' <summary>
        ''' Raised by the On* overrides below, after the base handlers, with the typed row and the
        ''' base action.
        ''' </summary>
        Public Event iTempInventoryItemTrackingRowChanging As iTempInventoryItemTrackingRowChangeEventHandler

        Public Event iTempInventoryItemTrackingRowChanged As iTempInventoryItemTrackingRowChangeEventHandler

        Public Event iTempInventoryItemTrackingRowDeleting As iTempInventoryItemTrackingRowChangeEventHandler

        Public Event iTempInventoryItemTrackingRowDeleted As iTempInventoryItemTrackingRowChangeEventHandler

        ''' <summary>
        ''' Rebinding after the base Clone keeps the clone's fields on the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTempInventoryItemTracking = CType(MyBase.Clone, clsDtiTempInventoryItemTracking)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTempInventoryItemTracking
        End Function

        ''' <summary>
        ''' Call this after anything that replaces the column set; otherwise the fields keep
        ''' pointing at columns from elsewhere.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTempInventoryItemTrackingID = MyBase.Columns("TempInventoryItemTrackingID")
            Me.m_dcInventoryItemTrackingID = MyBase.Columns("InventoryItemTrackingID")
            Me.m_dcTempInventoryItemTrackingSelected = MyBase.Columns("TempInventoryItemTrackingSelected")
        End Sub

        Private Sub InitClass()
            ' Ordinals follow the order of the adds: the key is 0, InventoryItemTrackingID is 1
            ' and the flag is 2.
            Me.m_dcTempInventoryItemTrackingID = New Global.System.Data.DataColumn("TempInventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' Only the key refuses DBNull, so adding a row without it raises
            ' NoNullAllowedException.
            Me.m_dcTempInventoryItemTrackingID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTempInventoryItemTrackingID)

            Me.m_dcInventoryItemTrackingID = New Global.System.Data.DataColumn("InventoryItemTrackingID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryItemTrackingID)

            Me.m_dcTempInventoryItemTrackingSelected = New Global.System.Data.DataColumn("TempInventoryItemTrackingSelected", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTempInventoryItemTrackingSelected)
        End Sub

        ''' <summary>
        ''' Makes every new or loaded row the typed class, which the casts in Item and the events
        ''' rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTempInventoryItemTracking(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTempInventoryItemTracking)
        End Function

        ''' <summary>
        ''' Calls the base first, so plain RowChanged handlers run before the typed event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iTempInventoryItemTrackingRowChanged(Me, New clsDtiTempInventoryItemTrackingRowChangeEventArgs(CType(e.Row, clsDriTempInventoryItemTracking), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTempInventoryItemTrackingRowChanging(Me, New clsDtiTempInventoryItemTrackingRowChangeEventArgs(CType(e.Row, clsDriTempInventoryItemTracking), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTempInventoryItemTrackingRowDeleted(Me, New clsDtiTempInventoryItemTrackingRowChangeEventArgs(CType(e.Row, clsDriTempInventoryItemTracking), e.Action))
        End Sub

        ''' <summary>
        ''' Deleting fires while the row's values can still be read, which is no longer true once
        ''' RowDeleted fires.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTempInventoryItemTrackingRowDeleting(Me, New clsDtiTempInventoryItemTrackingRowChangeEventArgs(CType(e.Row, clsDriTempInventoryItemTracking), e.Action))
        End Sub

        Public Delegate Sub iTempInventoryItemTrackingRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTempInventoryItemTrackingRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriTempInventoryItemTracking

        ''' <summary>
        ''' The table creates rows through NewRowFromBuilder. The CType keeps the owner as the typed
        ''' table so later column lookups can use its cached columns.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTempInventoryItemTracking = CType(Me.Table, clsDtiTempInventoryItemTracking)
        End Sub

    End Class

End Class
