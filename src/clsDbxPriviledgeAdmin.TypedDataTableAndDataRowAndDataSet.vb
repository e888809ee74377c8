' Defines an in-memory typed table and row for privilege-admin records, and a data set that holds
' one such table. The table's constructor builds seven fixed columns and keeps each DataColumn in
' a field. Rows made by the table read and write their values through those fields, and turn a
' DBNull in a string column into a StrongTypingException. The data set creates the table,
' registers it under the name "xPriviledgeAdmin" and returns it from a property. Both Clone
' overrides call InitVars on the copy so that its cached table and column fields point at the
' copy's own objects.
Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxPriviledgeAdmin
        Inherits Global.System.Data.TypedTableBase(Of clsDrxPriviledgeAdmin)

        ''' <summary>
        ''' Each field holds the column object that InitClass adds, or that InitVars looks up by
        ''' name after a clone; the read-only properties below return these to rows and callers.
        ''' </summary>
        Private m_dcPriviledgeAdminID As Global.System.Data.DataColumn
        Private m_dcPriviledgeAdminForm As Global.System.Data.DataColumn
        Private m_dcPriviledgeAdminMenu As Global.System.Data.DataColumn
        Private m_dcPriviledgeAdminObjects As Global.System.Data.DataColumn
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcPriviledgeAdminEnable As Global.System.Data.DataColumn
        Private m_dcPriviledgeAdminVisible As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            ' The table name is set before the columns are built; clsDsxPriviledgeAdmin.InitVars
            ' finds the table by this exact string, so the two must stay equal.
            Me.TableName = "xPriviledgeAdmin"
            ' BeginInit and EndInit bracket InitClass so the schema is built as one initialization
            ' step.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Rows index their values by these column objects rather than by name, so the object
        ''' returned here decides which column a row property reads.
        ''' </summary>
        Public ReadOnly Property PriviledgeAdminIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminID
            End Get
        End Property

        Public ReadOnly Property PriviledgeAdminFormColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminForm
            End Get
        End Property

        Public ReadOnly Property PriviledgeAdminMenuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminMenu
            End Get
        End Property

        Public ReadOnly Property PriviledgeAdminObjectsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminObjects
            End Get
        End Property

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property PriviledgeAdminEnableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminEnable
            End Get
        End Property

        Public ReadOnly Property PriviledgeAdminVisibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriviledgeAdminVisible
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone builds the copy through CreateInstance and gives it the same schema,
            ' but the copy's fields must point at the columns that copy actually holds; InitVars
            ' rebinds them by name before the copy is returned.
            Dim cln As clsDtxPriviledgeAdmin = CType(MyBase.Clone, clsDtxPriviledgeAdmin)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Called by the base cloning code so a copy is this typed table and not a plain
            ' DataTable.
            Return New clsDtxPriviledgeAdmin
        End Function

        ''' <summary>
        ''' Looks up each column by the name InitClass gave it; a name that is not in the collection
        ''' leaves that field Nothing, so the names here and in InitClass must match.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPriviledgeAdminID = MyBase.Columns("PriviledgeAdminID")
            Me.m_dcPriviledgeAdminForm = MyBase.Columns("PriviledgeAdminForm")
            Me.m_dcPriviledgeAdminMenu = MyBase.Columns("PriviledgeAdminMenu")
            Me.m_dcPriviledgeAdminObjects = MyBase.Columns("PriviledgeAdminObjects")
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcPriviledgeAdminEnable = MyBase.Columns("PriviledgeAdminEnable")
            Me.m_dcPriviledgeAdminVisible = MyBase.Columns("PriviledgeAdminVisible")
        End Sub

        Private Sub InitClass()
            ' The order of the Add calls sets each column's ordinal: PriviledgeAdminID is 0 and
            ' PriviledgeAdminVisible is 6.
            Me.m_dcPriviledgeAdminID = New Global.System.Data.DataColumn("PriviledgeAdminID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' No default value is set, so a row whose ID is still DBNull cannot be added to the
            ' table; callers must assign a Guid, for example Guid.NewGuid(), first.
            Me.m_dcPriviledgeAdminID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminID)
            Me.m_dcPriviledgeAdminForm = New Global.System.Data.DataColumn("PriviledgeAdminForm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminForm)
            Me.m_dcPriviledgeAdminMenu = New Global.System.Data.DataColumn("PriviledgeAdminMenu", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminMenu)
            Me.m_dcPriviledgeAdminObjects = New Global.System.Data.DataColumn("PriviledgeAdminObjects", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminObjects)
            ' PrivilegeID is Decimal here, while the xPrivileges and xUsers tables store it as
            ' Long, so comparing values across these tables needs a conversion.
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            ' The string and Boolean columns allow DBNull and have no default, so a new row starts
            ' with DBNull in each of them.
            Me.m_dcPriviledgeAdminEnable = New Global.System.Data.DataColumn("PriviledgeAdminEnable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminEnable)
            Me.m_dcPriviledgeAdminVisible = New Global.System.Data.DataColumn("PriviledgeAdminVisible", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriviledgeAdminVisible)
        End Sub

        ''' <summary>
        ''' The base table calls this when a new row is made, wrapping the builder in the typed row
        ''' so the row can reach this table's column fields.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxPriviledgeAdmin(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type it produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxPriviledgeAdmin)
        End Function

    End Class

    Partial Friend Class clsDrxPriviledgeAdmin

        ''' <summary>
        ''' Caches the owning table cast to the typed class so each property can reach its column
        ''' field; the builder comes from NewRowFromBuilder on that table, so the cast matches.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxPriviledgeAdmin = CType(Me.Table, clsDtxPriviledgeAdmin)
        End Sub

        Public Property PriviledgeAdminID() As Global.System.Guid
            Get
                ' No Try here: the column rejects DBNull only when the row is added, so a detached
                ' new row whose ID was never set makes this CType throw InvalidCastException.
                Return CType(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminIDColumn) = value
            End Set
        End Property

        Public Property PriviledgeAdminForm() As String
            Get
                Try
                    ' CType of DBNull to String throws InvalidCastException, which is rethrown as
                    ' StrongTypingException naming the column; call IsPriviledgeAdminFormNull
                    ' first to avoid it.
                    Return CType(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminFormColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriviledgeAdminForm' in table 'xPriviledgeAdmin' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminFormColumn) = value
            End Set
        End Property

        Public Function IsPriviledgeAdminFormNull() As Boolean
            ' True when the stored value is DBNull, the one case in which the getter above throws.
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PriviledgeAdminFormColumn)
        End Function

        Public Sub SetPriviledgeAdminFormNull()
            ' After this, IsPriviledgeAdminFormNull returns True and the PriviledgeAdminForm
            ' getter throws StrongTypingException.
            Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminFormColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property PriviledgeAdminMenu() As String
            Get
                Try
                    ' Same DBNull handling as PriviledgeAdminForm: the failed cast becomes a
                    ' StrongTypingException for this column.
                    Return CType(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminMenuColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriviledgeAdminMenu' in table 'xPriviledgeAdmin' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminMenuColumn) = value
            End Set
        End Property

        Public Function IsPriviledgeAdminMenuNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PriviledgeAdminMenuColumn)
        End Function

        Public Sub SetPriviledgeAdminMenuNull()
            Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminMenuColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property PriviledgeAdminObjects() As String
            Get
                Try
                    ' Same DBNull handling as PriviledgeAdminForm, reported for the
                    ' PriviledgeAdminObjects column.
                    Return CType(Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminObjectsColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriviledgeAdminObjects' in table 'xPriviledgeAdmin' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminObjectsColumn) = value
            End Set
        End Property

        Public Function IsPriviledgeAdminObjectsNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriviledgeAdmin.PriviledgeAdminObjectsColumn)
        End Function

        Public Sub SetPriviledgeAdminObjectsNull()
            Me(Me.m_dtxPriviledgeAdmin.PriviledgeAdminObjectsColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxPriviledgeAdmin
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's single table, assigned by InitClass during construction and by InitVars after a
    ''' clone.
    ''' </summary>
    Private dtxPriviledgeAdmin As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility makes a designer serialize the table's contents rather than the
    ''' reference, and Browsable(False) hides the property from property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xPriviledgeAdmin() As clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
        Get
            ' Returns the cached field, so on a copy it is correct only after InitVars has run.
            Return Me.dtxPriviledgeAdmin
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone fills the copy's Tables collection with its own table object; InitVars
        ' then points the field, and that table's column fields, at the copy.
        Dim cln As clsDsxPriviledgeAdmin = CType(MyBase.Clone, clsDsxPriviledgeAdmin)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' Looks the table up by the name set in the table's constructor; if no such table exists
        ' the lookup gives Nothing and the check below skips the column rebinding.
        Me.dtxPriviledgeAdmin = CType(MyBase.Tables("xPriviledgeAdmin"), clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin)
        If (Not (Me.dtxPriviledgeAdmin) Is Nothing) Then
            Me.dtxPriviledgeAdmin.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The set name and namespace are used when the set reads or writes XML, and an empty
        ' Prefix writes elements without a namespace prefix.
        Me.DataSetName = "xPriviledgeAdmin"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xPriviledgeAdmin.xsd"
        ' Turns on constraint checking for rows in the set's table.
        Me.EnforceConstraints = True
        ' The table is created and added here, so every newly constructed set holds one empty
        ' xPriviledgeAdmin table.
        Me.dtxPriviledgeAdmin = New clsDbxPriviledgeAdmin.clsDtxPriviledgeAdmin
        MyBase.Tables.Add(Me.dtxPriviledgeAdmin)
    End Sub

End Class
