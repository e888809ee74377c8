' Defines an in-memory typed table and row for privilege records, each with an ID, a level, a
' description and an active flag, and a data set that owns one such table. The table builds its
' four columns in InitClass and caches each DataColumn, and rows index their values through these
' cached columns. The data set creates the table, registers it as "xPrivileges" and returns it
' from a property. Both Clone overrides call InitVars so that the cached fields refer to the
' copy's own table and columns.
Partial Friend NotInheritable Class clsDbxPrivileges

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxPrivileges
        Inherits Global.System.Data.TypedTableBase(Of clsDrxPrivileges)

        ''' <summary>
        ''' Set by InitClass when the table is built and reset by InitVars after a clone; rows read
        ''' their values through these column objects.
        ''' </summary>
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcPrivilegeLevel As Global.System.Data.DataColumn
        Private m_dcPrivilegeDescription As Global.System.Data.DataColumn
        Private m_dcPrivilegeIsActive As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            ' clsDsxPrivileges.InitVars finds the table by this exact name, so the two strings
            ' must stay equal.
            Me.TableName = "xPrivileges"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property PrivilegeLevelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeLevel
            End Get
        End Property

        Public ReadOnly Property PrivilegeDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeDescription
            End Get
        End Property

        Public ReadOnly Property PrivilegeIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeIsActive
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone gives the copy its own column objects, so InitVars rebinds the copy's
            ' fields to them before it is returned.
            Dim cln As clsDtxPrivileges = CType(MyBase.Clone, clsDtxPrivileges)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Used by the base cloning code so a copy is this typed table.
            Return New clsDtxPrivileges
        End Function

        ''' <summary>
        ''' Each name must match the one given in InitClass, or the lookup leaves that field
        ''' Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcPrivilegeLevel = MyBase.Columns("PrivilegeLevel")
            Me.m_dcPrivilegeDescription = MyBase.Columns("PrivilegeDescription")
            Me.m_dcPrivilegeIsActive = MyBase.Columns("PrivilegeIsActive")
        End Sub

        Private Sub InitClass()
            ' PrivilegeID is Long here and in xUsers, while xPriviledgeAdmin stores it as Decimal.
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' With no default value, a row must get an ID before it is added to the table, or the
            ' add fails.
            Me.m_dcPrivilegeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            ' The level, description and active columns allow DBNull and have no default value.
            Me.m_dcPrivilegeLevel = New Global.System.Data.DataColumn("PrivilegeLevel", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeLevel)
            Me.m_dcPrivilegeDescription = New Global.System.Data.DataColumn("PrivilegeDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeDescription)
            Me.m_dcPrivilegeIsActive = New Global.System.Data.DataColumn("PrivilegeIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeIsActive)
        End Sub

        ''' <summary>
        ''' The base table calls this for each new row, so every row in this table is a
        ''' clsDrxPrivileges.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxPrivileges(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxPrivileges)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxPrivileges
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached by the constructor so each property can reach its column.
        ''' </summary>
        Private m_dtxPrivileges As clsDtxPrivileges

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder comes from NewRowFromBuilder on this table type, so the cast matches.
            Me.m_dtxPrivileges = CType(Me.Table, clsDtxPrivileges)
        End Sub

        Public Property PrivilegeID() As Long
            Get
                ' The column rejects DBNull only when the row is added, so an unset detached row
                ' makes this CType throw InvalidCastException.
                Return CType(Me(Me.m_dtxPrivileges.PrivilegeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxPrivileges.PrivilegeIDColumn) = value
            End Set
        End Property

        Public Property PrivilegeLevel() As Integer
            Get
                ' No DBNull guard: a DBNull level makes this cast throw a plain
                ' InvalidCastException; callers can test it first with
                ' IsNull(PrivilegeLevelColumn).
                Return CType(Me(Me.m_dtxPrivileges.PrivilegeLevelColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxPrivileges.PrivilegeLevelColumn) = value
            End Set
        End Property

        Public Property PrivilegeDescription() As String
            Get
                ' Like PrivilegeLevel, a DBNull description surfaces as a plain
                ' InvalidCastException rather than a StrongTypingException.
                Return CType(Me(Me.m_dtxPrivileges.PrivilegeDescriptionColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxPrivileges.PrivilegeDescriptionColumn) = value
            End Set
        End Property

        Public Property PrivilegeIsActive() As Boolean
            Get
                Try
                    ' A DBNull flag cannot be cast to Boolean; the failure is rethrown as
                    ' StrongTypingException naming the column, so check IsPrivilegeIsActiveNull
                    ' first.
                    Return CType(Me(Me.m_dtxPrivileges.PrivilegeIsActiveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivilegeIsActive' in table 'xPrivileges' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPrivileges.PrivilegeIsActiveColumn) = value
            End Set
        End Property

        Public Function IsPrivilegeIsActiveNull() As Boolean
            ' True when the active flag is DBNull, the case in which the getter above throws.
            Return Me.IsNull(Me.m_dtxPrivileges.PrivilegeIsActiveColumn)
        End Function

        Public Sub SetPrivilegeIsActiveNull()
            ' Stores DBNull, after which IsPrivilegeIsActiveNull returns True.
            Me(Me.m_dtxPrivileges.PrivilegeIsActiveColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxPrivileges
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The set's only table, assigned by InitClass and reassigned by InitVars after a clone.
    ''' </summary>
    Private dtxPrivileges As clsDbxPrivileges.clsDtxPrivileges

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
    Public ReadOnly Property xPrivileges() As clsDbxPrivileges.clsDtxPrivileges
        Get
            Return Me.dtxPrivileges
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The copy's Tables collection holds its own table, so InitVars rebinds the field and that
        ' table's columns before returning.
        Dim cln As clsDsxPrivileges = CType(MyBase.Clone, clsDsxPrivileges)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' If no table has this name, the cast of Nothing gives Nothing and the check below skips
        ' the column rebinding.
        Me.dtxPrivileges = CType(MyBase.Tables("xPrivileges"), clsDbxPrivileges.clsDtxPrivileges)
        If (Not (Me.dtxPrivileges) Is Nothing) Then
            Me.dtxPrivileges.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Name, empty prefix and namespace shape the XML the set reads and writes.
        Me.DataSetName = "xPrivileges"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xPrivileges.xsd"
        Me.EnforceConstraints = True
        ' Every newly constructed set starts with one empty xPrivileges table.
        Me.dtxPrivileges = New clsDbxPrivileges.clsDtxPrivileges
        MyBase.Tables.Add(Me.dtxPrivileges)
    End Sub

End Class
