' Holds a typed table of Boolean flags keyed by a Guid, its typed row, and, after the outer class,
' a DataSet that owns one such table. The table's constructor builds eleven columns: a required
' Guid ID, a Decimal PrivilegeID and nine Boolean flags. It caches them in fields that its column
' properties expose. Each row is built through NewRowFromBuilder, keeps a reference to its table,
' and reads and writes cells through those column properties. Rows turn DBNull reads into
' StrongTypingException and offer an IsNull and SetNull pair for every nullable column. The
' DataSet creates and adds the table in InitClass, and its Clone and InitVars rebind the table and
' column references after copying.
Partial Friend NotInheritable Class clsDbxMobileMenu

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxMobileMenu
        Inherits Global.System.Data.TypedTableBase(Of clsDrxMobileMenu)

        ''' <summary>
        ''' One cached column per field. InitClass assigns them when the table is built and InitVars
        ''' reassigns them after cloning. Every row accessor reads its cell through these.
        ''' </summary>
        Private m_dcMobileMenuID As Global.System.Data.DataColumn
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcMobileMenuViewJob As Global.System.Data.DataColumn
        Private m_dcMobileMenuNewJob As Global.System.Data.DataColumn
        Private m_dcMobileMenuReceive As Global.System.Data.DataColumn
        Private m_dcMobileMenuRemove As Global.System.Data.DataColumn
        Private m_dcMobileMenuCheckIn As Global.System.Data.DataColumn
        Private m_dcMobileMenuCheckOut As Global.System.Data.DataColumn
        Private m_dcMobileMenuMove As Global.System.Data.DataColumn
        Private m_dcMobileMenuStocktake As Global.System.Data.DataColumn
        Private m_dcMobileMenuAdmin As Global.System.Data.DataColumn

        ''' <summary>
        ''' Runs InitClass between BeginInit and EndInit, so the column fields are set before the
        ''' constructor returns and before any row can use them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xMobileMenu"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property MobileMenuIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuID
            End Get
        End Property

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property MobileMenuViewJobColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuViewJob
            End Get
        End Property

        Public ReadOnly Property MobileMenuNewJobColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuNewJob
            End Get
        End Property

        Public ReadOnly Property MobileMenuReceiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuReceive
            End Get
        End Property

        Public ReadOnly Property MobileMenuRemoveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuRemove
            End Get
        End Property

        Public ReadOnly Property MobileMenuCheckInColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuCheckIn
            End Get
        End Property

        Public ReadOnly Property MobileMenuCheckOutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuCheckOut
            End Get
        End Property

        Public ReadOnly Property MobileMenuMoveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuMove
            End Get
        End Property

        Public ReadOnly Property MobileMenuStocktakeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuStocktake
            End Get
        End Property

        Public ReadOnly Property MobileMenuAdminColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileMenuAdmin
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into a new instance from CreateInstance. InitVars then
        ''' points the clone's column fields at the clone's own columns, so its rows read the right
        ''' cells.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxMobileMenu = CType(MyBase.Clone, clsDtxMobileMenu)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning the typed class lets base operations that create a fresh table produce a
        ''' clsDtxMobileMenu, whose rows and column properties are typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxMobileMenu
        End Function

        ''' <summary>
        ''' Must run whenever the column set was produced outside InitClass, for example by Clone or
        ''' by clsDsxMobileMenu.InitVars. Each lookup is by name. A missing column leaves its field
        ''' Nothing, and the matching row accessor then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcMobileMenuID = MyBase.Columns("MobileMenuID")
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcMobileMenuViewJob = MyBase.Columns("MobileMenuViewJob")
            Me.m_dcMobileMenuNewJob = MyBase.Columns("MobileMenuNewJob")
            Me.m_dcMobileMenuReceive = MyBase.Columns("MobileMenuReceive")
            Me.m_dcMobileMenuRemove = MyBase.Columns("MobileMenuRemove")
            Me.m_dcMobileMenuCheckIn = MyBase.Columns("MobileMenuCheckIn")
            Me.m_dcMobileMenuCheckOut = MyBase.Columns("MobileMenuCheckOut")
            Me.m_dcMobileMenuMove = MyBase.Columns("MobileMenuMove")
            Me.m_dcMobileMenuStocktake = MyBase.Columns("MobileMenuStocktake")
            Me.m_dcMobileMenuAdmin = MyBase.Columns("MobileMenuAdmin")
        End Sub

        ''' <summary>
        ''' Adds the columns in the order that fixes their ordinals: 0 for MobileMenuID, 1 for
        ''' PrivilegeID, and 2 to 10 for the nine flags from MobileMenuViewJob to MobileMenuAdmin.
        ''' No default value is given, so every cell of a fresh row starts as DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcMobileMenuID = New Global.System.Data.DataColumn("MobileMenuID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' The ID is the only column that rejects DBNull, so MobileMenuID must be set before
            ' the row can be added to the table. Matching this, the row accessor for the ID has no
            ' DBNull handling.
            Me.m_dcMobileMenuID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcMobileMenuID)
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            Me.m_dcMobileMenuViewJob = New Global.System.Data.DataColumn("MobileMenuViewJob", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuViewJob)
            Me.m_dcMobileMenuNewJob = New Global.System.Data.DataColumn("MobileMenuNewJob", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuNewJob)
            Me.m_dcMobileMenuReceive = New Global.System.Data.DataColumn("MobileMenuReceive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuReceive)
            Me.m_dcMobileMenuRemove = New Global.System.Data.DataColumn("MobileMenuRemove", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuRemove)
            Me.m_dcMobileMenuCheckIn = New Global.System.Data.DataColumn("MobileMenuCheckIn", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuCheckIn)
            Me.m_dcMobileMenuCheckOut = New Global.System.Data.DataColumn("MobileMenuCheckOut", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuCheckOut)
            Me.m_dcMobileMenuMove = New Global.System.Data.DataColumn("MobileMenuMove", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuMove)
            Me.m_dcMobileMenuStocktake = New Global.System.Data.DataColumn("MobileMenuStocktake", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuStocktake)
            Me.m_dcMobileMenuAdmin = New Global.System.Data.DataColumn("MobileMenuAdmin", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileMenuAdmin)
        End Sub

        ''' <summary>
        ''' The base table calls this for every row it creates, so NewRow returns a
        ''' clsDrxMobileMenu.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxMobileMenu(builder)
        End Function

        ''' <summary>
        ''' Reports the row class to the base table so that arrays of rows it builds are typed as
        ''' clsDrxMobileMenu.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxMobileMenu)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxMobileMenu
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached once so that every accessor reaches the column objects without
        ''' casting Me.Table again.
        ''' </summary>
        Private m_dtxMobileMenu As clsDtxMobileMenu

        ''' <summary>
        ''' Rows come from clsDtxMobileMenu.NewRowFromBuilder, so Me.Table is that class. A builder
        ''' from any other table type makes the CType below throw InvalidCastException.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxMobileMenu = CType(Me.Table, clsDtxMobileMenu)
        End Sub

        ''' <summary>
        ''' Reads the required ID with a plain CType. A row whose ID is still DBNull, such as one
        ''' fresh from NewRow, therefore raises InvalidCastException directly rather than
        ''' StrongTypingException.
        ''' </summary>
        Public Property MobileMenuID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtxMobileMenu.MobileMenuIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtxMobileMenu.MobileMenuIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter and setter both go through the cached PrivilegeIDColumn. A DBNull cell makes
        ''' the CType to Decimal throw, and the Catch below rewraps that failure.
        ''' </summary>
        Public Property PrivilegeID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.PrivilegeIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    ' Turns the cast failure into StrongTypingException naming the table and
                    ' column, keeping the original exception as the inner one. Testing
                    ' IsPrivilegeIDNull first avoids it.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivilegeID' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtxMobileMenu.PrivilegeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for a DBNull cell, which is the state in which the PrivilegeID getter
        ''' throws.
        ''' </summary>
        Public Function IsPrivilegeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.PrivilegeIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which the column accepts because its AllowDBNull was left at the default.
        ''' Afterwards IsPrivilegeIDNull returns True and the getter throws.
        ''' </summary>
        Public Sub SetPrivilegeIDNull()
            Me(Me.m_dtxMobileMenu.PrivilegeIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Worked case: after NewRow with no values set, this cell is DBNull, so
        ''' IsMobileMenuViewJobNull returns True and reading MobileMenuViewJob raises
        ''' StrongTypingException. Once it is set to False, the getter returns False and the null
        ''' test returns False. The other eight flag properties behave the same way.
        ''' </summary>
        Public Property MobileMenuViewJob() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuViewJobColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuViewJob' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuViewJobColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuViewJobNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuViewJobColumn)
        End Function

        ''' <summary>
        ''' Convert.DBNull is DBNull.Value, so IsNull reports True for this cell afterwards.
        ''' </summary>
        Public Sub SetMobileMenuViewJobNull()
            Me(Me.m_dtxMobileMenu.MobileMenuViewJobColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property MobileMenuNewJob() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuNewJobColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuNewJob' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuNewJobColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuNewJobNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuNewJobColumn)
        End Function

        Public Sub SetMobileMenuNewJobNull()
            Me(Me.m_dtxMobileMenu.MobileMenuNewJobColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull rule as MobileMenuViewJob: reading a DBNull cell throws, and assigning a
        ''' Boolean makes the cell readable.
        ''' </summary>
        Public Property MobileMenuReceive() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuReceiveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuReceive' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuReceiveColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuReceiveNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuReceiveColumn)
        End Function

        Public Sub SetMobileMenuReceiveNull()
            Me(Me.m_dtxMobileMenu.MobileMenuReceiveColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property MobileMenuRemove() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuRemoveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuRemove' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuRemoveColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuRemoveNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuRemoveColumn)
        End Function

        Public Sub SetMobileMenuRemoveNull()
            Me(Me.m_dtxMobileMenu.MobileMenuRemoveColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property MobileMenuCheckIn() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuCheckInColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuCheckIn' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuCheckInColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuCheckInNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuCheckInColumn)
        End Function

        Public Sub SetMobileMenuCheckInNull()
            Me(Me.m_dtxMobileMenu.MobileMenuCheckInColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reads and writes the CheckOut flag cell. A row whose flag was never set throws on read
        ''' until a value is assigned.
        ''' </summary>
        Public Property MobileMenuCheckOut() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuCheckOutColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuCheckOut' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuCheckOutColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuCheckOutNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuCheckOutColumn)
        End Function

        Public Sub SetMobileMenuCheckOutNull()
            Me(Me.m_dtxMobileMenu.MobileMenuCheckOutColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property MobileMenuMove() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuMoveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuMove' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuMoveColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuMoveNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuMoveColumn)
        End Function

        Public Sub SetMobileMenuMoveNull()
            Me(Me.m_dtxMobileMenu.MobileMenuMoveColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property MobileMenuStocktake() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuStocktakeColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuStocktake' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuStocktakeColumn) = value
            End Set
        End Property

        Public Function IsMobileMenuStocktakeNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuStocktakeColumn)
        End Function

        Public Sub SetMobileMenuStocktakeNull()
            Me(Me.m_dtxMobileMenu.MobileMenuStocktakeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Assigning stores the Boolean in the cell. A later SetMobileMenuAdminNull reverts it to
        ''' DBNull, and reads throw again.
        ''' </summary>
        Public Property MobileMenuAdmin() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxMobileMenu.MobileMenuAdminColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileMenuAdmin' in table 'xMobileMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxMobileMenu.MobileMenuAdminColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading MobileMenuAdmin, because a DBNull cell makes that getter throw.
        ''' </summary>
        Public Function IsMobileMenuAdminNull() As Boolean
            Return Me.IsNull(Me.m_dtxMobileMenu.MobileMenuAdminColumn)
        End Function

        ''' <summary>
        ''' After this call, reads of MobileMenuAdmin raise StrongTypingException until a Boolean is
        ''' stored again.
        ''' </summary>
        Public Sub SetMobileMenuAdminNull()
            Me(Me.m_dtxMobileMenu.MobileMenuAdminColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxMobileMenu
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The typed table this DataSet owns. InitClass creates it and InitVars rebinds it after
    ''' cloning.
    ''' </summary>
    Private dtxMobileMenu As clsDbxMobileMenu.clsDtxMobileMenu

    ''' <summary>
    ''' Builds the single xMobileMenu table inside BeginInit/EndInit. DebuggerStepThrough makes the
    ''' debugger step over this constructor and the other members marked with it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Returns the cached table. The attributes hide it from property browsers while letting
    ''' designer serialization write out its contents.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xMobileMenu() As clsDbxMobileMenu.clsDtxMobileMenu
        Get
            Return Me.dtxMobileMenu
        End Get
    End Property

    ''' <summary>
    ''' MyBase.Clone copies the schema, including the table, into a new clsDsxMobileMenu. InitVars
    ''' then points the clone's field at its own xMobileMenu table, and that table's column fields
    ''' at its columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsxMobileMenu = CType(MyBase.Clone, clsDsxMobileMenu)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by the name xMobileMenu. If Tables has no such table, the field becomes
    ''' Nothing and the table's own InitVars is skipped. A table of another class under that name
    ''' makes the CType throw.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.dtxMobileMenu = CType(MyBase.Tables("xMobileMenu"), clsDbxMobileMenu.clsDtxMobileMenu)
        If (Not (Me.dtxMobileMenu) Is Nothing) Then
            Me.dtxMobileMenu.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Sets the DataSet's name, prefix and XML namespace used for serialization, and turns on
    ''' constraint enforcement for updates. It then creates the typed table, whose constructor has
    ''' already built the columns, and adds it to Tables.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xMobileMenu"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xMobileMenu.xsd"
        Me.EnforceConstraints = True
        Me.dtxMobileMenu = New clsDbxMobileMenu.clsDtxMobileMenu
        MyBase.Tables.Add(Me.dtxMobileMenu)
    End Sub

End Class
