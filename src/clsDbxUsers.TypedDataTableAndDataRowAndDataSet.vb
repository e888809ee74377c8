' Defines an in-memory typed table and row for user records, holding an ID, a name, a password, an
' active flag, a privilege ID and a contact ID, and a data set that owns one such table. The table
' builds six columns in InitClass and caches each DataColumn, and rows read and write their values
' through these cached columns. Only UserID rejects DBNull; the other getters cast directly, so a
' DBNull there raises InvalidCastException. The data set creates the table, registers it as
' "xUsers" and returns it from a property. Both Clone overrides call InitVars so that the cached
' fields refer to the copy's own table and columns.
Partial Friend NotInheritable Class clsDbxUsers

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxUsers
        Inherits Global.System.Data.TypedTableBase(Of clsDrxUsers)

        ''' <summary>
        ''' Set by InitClass when the table is built and re-fetched by name in InitVars after a
        ''' clone.
        ''' </summary>
        Private m_dcUserID As Global.System.Data.DataColumn
        Private m_dcUserName As Global.System.Data.DataColumn
        Private m_dcUserPassword As Global.System.Data.DataColumn
        Private m_dcUserIsActive As Global.System.Data.DataColumn
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            ' clsDsxUsers.InitVars finds this table by the exact string "xUsers", so both must
            ' change together.
            Me.TableName = "xUsers"
            ' BeginInit and EndInit bracket the column building as one initialization step.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Rows index their values by these column objects, so a row property reads whichever
        ''' column the matching field holds.
        ''' </summary>
        Public ReadOnly Property UserIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcUserID
            End Get
        End Property

        Public ReadOnly Property UserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcUserName
            End Get
        End Property

        Public ReadOnly Property UserPasswordColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcUserPassword
            End Get
        End Property

        Public ReadOnly Property UserIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcUserIsActive
            End Get
        End Property

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone gives the copy its own columns, so InitVars rebinds the copy's fields
            ' to them by name.
            Dim cln As clsDtxUsers = CType(MyBase.Clone, clsDtxUsers)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Used by the base cloning code so a copy is a clsDtxUsers.
            Return New clsDtxUsers
        End Function

        ''' <summary>
        ''' Each name must match the one InitClass used; an unknown name leaves that field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcUserID = MyBase.Columns("UserID")
            Me.m_dcUserName = MyBase.Columns("UserName")
            Me.m_dcUserPassword = MyBase.Columns("UserPassword")
            Me.m_dcUserIsActive = MyBase.Columns("UserIsActive")
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcContactID = MyBase.Columns("ContactID")
        End Sub

        Private Sub InitClass()
            ' The order of the Add calls sets the ordinals: UserID is 0 and ContactID is 5.
            Me.m_dcUserID = New Global.System.Data.DataColumn("UserID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' No default is set, so a row needs a UserID before it can be added to the table.
            Me.m_dcUserID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcUserID)
            Me.m_dcUserName = New Global.System.Data.DataColumn("UserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcUserName)
            ' The password is held as an ordinary string column with no extra handling in this
            ' table.
            Me.m_dcUserPassword = New Global.System.Data.DataColumn("UserPassword", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcUserPassword)
            Me.m_dcUserIsActive = New Global.System.Data.DataColumn("UserIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcUserIsActive)
            ' PrivilegeID is Long, the same type as the xPrivileges PrivilegeID column, so values
            ' compare without conversion; xPriviledgeAdmin holds it as Decimal.
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)
        End Sub

        ''' <summary>
        ''' The base table calls this for each new row, so every row in this table is a clsDrxUsers.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxUsers(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxUsers)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxUsers
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached by the constructor so the properties can reach their columns.
        ''' </summary>
        Private m_dtxUsers As clsDtxUsers

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder comes from NewRowFromBuilder on this table type, so the cast matches.
            Me.m_dtxUsers = CType(Me.Table, clsDtxUsers)
        End Sub

        Public Property UserID() As Long
            Get
                ' UserID rejects DBNull only when the row is added, so an unset detached row still
                ' makes this cast throw InvalidCastException.
                Return CType(Me(Me.m_dtxUsers.UserIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxUsers.UserIDColumn) = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                ' This column allows DBNull and the getter has no guard, so a DBNull name throws
                ' InvalidCastException; test it first with IsNull(UserNameColumn).
                Return CType(Me(Me.m_dtxUsers.UserNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxUsers.UserNameColumn) = value
            End Set
        End Property

        Public Property UserPassword() As String
            Get
                ' The same direct cast as UserName: a DBNull password throws InvalidCastException.
                Return CType(Me(Me.m_dtxUsers.UserPasswordColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxUsers.UserPasswordColumn) = value
            End Set
        End Property

        Public Property UserIsActive() As Boolean
            Get
                ' A DBNull flag cannot be cast to Boolean, so the getter throws
                ' InvalidCastException.
                Return CType(Me(Me.m_dtxUsers.UserIsActiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxUsers.UserIsActiveColumn) = value
            End Set
        End Property

        Public Property PrivilegeID() As Long
            Get
                ' A DBNull privilege ID makes this cast throw InvalidCastException.
                Return CType(Me(Me.m_dtxUsers.PrivilegeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxUsers.PrivilegeIDColumn) = value
            End Set
        End Property

        Public Property ContactID() As Long
            Get
                ' As with the other nullable columns, a DBNull contact ID throws
                ' InvalidCastException.
                Return CType(Me(Me.m_dtxUsers.ContactIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxUsers.ContactIDColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxUsers
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's only table, assigned by InitClass on construction and by InitVars after a clone.
    ''' </summary>
    Private dtxUsers As clsDbxUsers.clsDtxUsers

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The designer serializes the table's contents, and the property is hidden from property
    ''' grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xUsers() As clsDbxUsers.clsDtxUsers
        Get
            ' Returns the cached field, which on a copy is correct only after InitVars has run.
            Return Me.dtxUsers
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The copy's Tables collection holds its own table object, so InitVars rebinds the field
        ' and that table's column fields.
        Dim cln As clsDsxUsers = CType(MyBase.Clone, clsDsxUsers)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' If no table named "xUsers" exists, the lookup gives Nothing and the check below skips
        ' the column rebinding.
        Me.dtxUsers = CType(MyBase.Tables("xUsers"), clsDbxUsers.clsDtxUsers)
        If (Not (Me.dtxUsers) Is Nothing) Then
            Me.dtxUsers.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The set name, empty prefix and namespace shape the XML the set reads and writes.
        Me.DataSetName = "xUsers"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xUsers.xsd"
        ' Turns on constraint checking for rows in the set's table.
        Me.EnforceConstraints = True
        ' Every newly constructed set starts with one empty xUsers table.
        Me.dtxUsers = New clsDbxUsers.clsDtxUsers
        MyBase.Tables.Add(Me.dtxUsers)
    End Sub

End Class
