' Defines a typed ADO.NET model of the xFormMenu table in three nested classes: a DataTable
' subclass that creates twelve typed columns and caches them in fields, a DataRow subclass whose
' properties read and write those columns by object, and a DataSet that creates and holds one such
' table. Rows reach their columns through the owning table's cached fields. After a Clone, both
' the dataset and the table call InitVars to rebind those fields to the copy's own columns.
' Nullable columns throw StrongTypingException when read while holding DBNull, so callers test the
' matching IsXxxNull method first.
Partial Friend NotInheritable Class clsDbxFormMenu

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxFormMenu
        Inherits Global.System.Data.TypedTableBase(Of clsDrxFormMenu)

        ''' <summary>
        ''' Column references set by InitClass at construction or rebound by InitVars after cloning;
        ''' every row accessor indexes through them, so each must point at a column owned by this
        ''' same table instance.
        ''' </summary>
        Private m_dcFormMenuID As Global.System.Data.DataColumn
        Private m_dcFormMenuName As Global.System.Data.DataColumn
        Private m_dcFormMenuParent As Global.System.Data.DataColumn
        Private m_dcFormMenuParentEnable As Global.System.Data.DataColumn
        Private m_dcFormMenuParentVisible As Global.System.Data.DataColumn
        Private m_dcFormMenuChild As Global.System.Data.DataColumn
        Private m_dcFormMenuChildEnable As Global.System.Data.DataColumn
        Private m_dcFormMenuChildVisible As Global.System.Data.DataColumn
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcFormMenuIsActive As Global.System.Data.DataColumn
        Private m_dcFormMenuOrder As Global.System.Data.DataColumn
        Private m_dcFormMenuChildOrder As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table is named before InitClass adds the columns, and the BeginInit/EndInit pair
        ''' brackets that setup so it completes as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xFormMenu"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Returns the cached column object, so callers and rows index by column rather than by
        ''' name string; each of the column properties below follows this same pattern over its own
        ''' field.
        ''' </summary>
        Public ReadOnly Property FormMenuIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuID
            End Get
        End Property

        Public ReadOnly Property FormMenuNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuName
            End Get
        End Property

        Public ReadOnly Property FormMenuParentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuParent
            End Get
        End Property

        Public ReadOnly Property FormMenuParentEnableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuParentEnable
            End Get
        End Property

        Public ReadOnly Property FormMenuParentVisibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuParentVisible
            End Get
        End Property

        Public ReadOnly Property FormMenuChildColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuChild
            End Get
        End Property

        Public ReadOnly Property FormMenuChildEnableColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuChildEnable
            End Get
        End Property

        Public ReadOnly Property FormMenuChildVisibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuChildVisible
            End Get
        End Property

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property FormMenuIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuIsActive
            End Get
        End Property

        Public ReadOnly Property FormMenuOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuOrder
            End Get
        End Property

        Public ReadOnly Property FormMenuChildOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcFormMenuChildOrder
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone builds the copy through CreateInstance and copies the schema; InitVars then
        ''' rebinds the copy's cached fields by name, so rows of the clone index the clone's columns
        ''' and not this table's.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxFormMenu = CType(MyBase.Clone, clsDtxFormMenu)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Used by base DataTable operations such as Clone, so that copies are created as this
        ''' typed class rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxFormMenu
        End Function

        ''' <summary>
        ''' Looks each column up by name; a name absent from Columns leaves its field Nothing, and
        ''' any row accessor for that column then fails when it indexes the row.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcFormMenuID = MyBase.Columns("FormMenuID")
            Me.m_dcFormMenuName = MyBase.Columns("FormMenuName")
            Me.m_dcFormMenuParent = MyBase.Columns("FormMenuParent")
            Me.m_dcFormMenuParentEnable = MyBase.Columns("FormMenuParentEnable")
            Me.m_dcFormMenuParentVisible = MyBase.Columns("FormMenuParentVisible")
            Me.m_dcFormMenuChild = MyBase.Columns("FormMenuChild")
            Me.m_dcFormMenuChildEnable = MyBase.Columns("FormMenuChildEnable")
            Me.m_dcFormMenuChildVisible = MyBase.Columns("FormMenuChildVisible")
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcFormMenuIsActive = MyBase.Columns("FormMenuIsActive")
            Me.m_dcFormMenuOrder = MyBase.Columns("FormMenuOrder")
            Me.m_dcFormMenuChildOrder = MyBase.Columns("FormMenuChildOrder")
        End Sub

        ''' <summary>
        ''' Creates the twelve columns in a fixed order, which sets their ordinals (FormMenuID is 0,
        ''' FormMenuChildOrder is 11); only FormMenuID disallows DBNull, and every other column
        ''' accepts it.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcFormMenuID = New Global.System.Data.DataColumn("FormMenuID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' Every row must carry a FormMenuID; adding a row whose Guid is still DBNull raises
            ' NoNullAllowedException.
            Me.m_dcFormMenuID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcFormMenuID)
            ' Parent and child names below are plain strings with no relation or key defined
            ' between them in this table.
            Me.m_dcFormMenuName = New Global.System.Data.DataColumn("FormMenuName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuName)
            Me.m_dcFormMenuParent = New Global.System.Data.DataColumn("FormMenuParent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuParent)
            ' The Enable and Visible flags are separate Boolean columns for the parent and the
            ' child entries.
            Me.m_dcFormMenuParentEnable = New Global.System.Data.DataColumn("FormMenuParentEnable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuParentEnable)
            Me.m_dcFormMenuParentVisible = New Global.System.Data.DataColumn("FormMenuParentVisible", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuParentVisible)
            Me.m_dcFormMenuChild = New Global.System.Data.DataColumn("FormMenuChild", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuChild)
            Me.m_dcFormMenuChildEnable = New Global.System.Data.DataColumn("FormMenuChildEnable", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuChildEnable)
            Me.m_dcFormMenuChildVisible = New Global.System.Data.DataColumn("FormMenuChildVisible", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuChildVisible)
            ' PrivilegeID is typed Decimal, so values read back through the row come out as
            ' Decimal, not as an integer type.
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            Me.m_dcFormMenuIsActive = New Global.System.Data.DataColumn("FormMenuIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuIsActive)
            ' The two order columns are Integer and, like the rest apart from FormMenuID, may hold
            ' DBNull.
            Me.m_dcFormMenuOrder = New Global.System.Data.DataColumn("FormMenuOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuOrder)
            Me.m_dcFormMenuChildOrder = New Global.System.Data.DataColumn("FormMenuChildOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcFormMenuChildOrder)
        End Sub

        ''' <summary>
        ''' Makes NewRow and data loading build clsDrxFormMenu rows, which the typed accessors below
        ''' depend on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxFormMenu(builder)
        End Function

        ''' <summary>
        ''' Reports the row class to the base typed-table machinery, matching what NewRowFromBuilder
        ''' creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxFormMenu)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxFormMenu
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning table captured once at construction; every accessor goes through its cached
        ''' column fields.
        ''' </summary>
        Private m_dtxFormMenu As clsDtxFormMenu

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The CType throws InvalidCastException if the builder belongs to any other table
            ' class, so these rows can only come from clsDtxFormMenu.
            Me.m_dtxFormMenu = CType(Me.Table, clsDtxFormMenu)
        End Sub

        ''' <summary>
        ''' This getter has no DBNull wrapper: on a new row whose Guid was never set, the cast of
        ''' DBNull throws a plain InvalidCastException rather than StrongTypingException.
        ''' </summary>
        Public Property FormMenuID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtxFormMenu.FormMenuIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtxFormMenu.FormMenuIDColumn) = value
            End Set
        End Property

        Public Property FormMenuName() As String
            Get
                ' CType of DBNull to String throws InvalidCastException, which is rethrown as
                ' StrongTypingException naming the column and table, with the original exception
                ' kept as inner exception.
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuName' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxFormMenu.FormMenuNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the column holds DBNull; this is the test to make before reading FormMenuName.
        ''' </summary>
        Public Function IsFormMenuNameNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuNameColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, after which IsFormMenuNameNull returns True and the FormMenuName getter
        ''' throws.
        ''' </summary>
        Public Sub SetFormMenuNameNull()
            Me(Me.m_dtxFormMenu.FormMenuNameColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull handling as FormMenuName: test IsFormMenuParentNull before reading.
        ''' </summary>
        Public Property FormMenuParent() As String
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuParentColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuParent' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxFormMenu.FormMenuParentColumn) = value
            End Set
        End Property

        Public Function IsFormMenuParentNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuParentColumn)
        End Function

        Public Sub SetFormMenuParentNull()
            Me(Me.m_dtxFormMenu.FormMenuParentColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' A DBNull flag does not read as False; for a row loaded with no value here the getter
        ''' throws StrongTypingException, so an unset flag must be detected with
        ''' IsFormMenuParentEnableNull.
        ''' </summary>
        Public Property FormMenuParentEnable() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuParentEnableColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuParentEnable' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxFormMenu.FormMenuParentEnableColumn) = value
            End Set
        End Property

        Public Function IsFormMenuParentEnableNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuParentEnableColumn)
        End Function

        ''' <summary>
        ''' Clearing the flag to DBNull differs from setting it False: afterwards the getter throws
        ''' instead of returning False.
        ''' </summary>
        Public Sub SetFormMenuParentEnableNull()
            Me(Me.m_dtxFormMenu.FormMenuParentEnableColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Boolean DBNull rule as FormMenuParentEnable, tested with
        ''' IsFormMenuParentVisibleNull.
        ''' </summary>
        Public Property FormMenuParentVisible() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuParentVisibleColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuParentVisible' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxFormMenu.FormMenuParentVisibleColumn) = value
            End Set
        End Property

        Public Function IsFormMenuParentVisibleNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuParentVisibleColumn)
        End Function

        Public Sub SetFormMenuParentVisibleNull()
            Me(Me.m_dtxFormMenu.FormMenuParentVisibleColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Child name follows the same String DBNull handling as the parent name.
        ''' </summary>
        Public Property FormMenuChild() As String
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuChildColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuChild' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxFormMenu.FormMenuChildColumn) = value
            End Set
        End Property

        Public Function IsFormMenuChildNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuChildColumn)
        End Function

        Public Sub SetFormMenuChildNull()
            Me(Me.m_dtxFormMenu.FormMenuChildColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Child Enable and Visible flags repeat the parent flag rule: DBNull throws on read rather
        ''' than giving False.
        ''' </summary>
        Public Property FormMenuChildEnable() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuChildEnableColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuChildEnable' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxFormMenu.FormMenuChildEnableColumn) = value
            End Set
        End Property

        Public Function IsFormMenuChildEnableNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuChildEnableColumn)
        End Function

        Public Sub SetFormMenuChildEnableNull()
            Me(Me.m_dtxFormMenu.FormMenuChildEnableColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property FormMenuChildVisible() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuChildVisibleColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuChildVisible' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxFormMenu.FormMenuChildVisibleColumn) = value
            End Set
        End Property

        Public Function IsFormMenuChildVisibleNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuChildVisibleColumn)
        End Function

        Public Sub SetFormMenuChildVisibleNull()
            Me(Me.m_dtxFormMenu.FormMenuChildVisibleColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reads the Decimal column; DBNull throws StrongTypingException rather than giving 0, so
        ''' test IsPrivilegeIDNull first.
        ''' </summary>
        Public Property PrivilegeID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.PrivilegeIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivilegeID' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtxFormMenu.PrivilegeIDColumn) = value
            End Set
        End Property

        Public Function IsPrivilegeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.PrivilegeIDColumn)
        End Function

        Public Sub SetPrivilegeIDNull()
            Me(Me.m_dtxFormMenu.PrivilegeIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Active flag with the same rule: a DBNull value throws here instead of reading as
        ''' inactive.
        ''' </summary>
        Public Property FormMenuIsActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuIsActiveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuIsActive' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxFormMenu.FormMenuIsActiveColumn) = value
            End Set
        End Property

        Public Function IsFormMenuIsActiveNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuIsActiveColumn)
        End Function

        Public Sub SetFormMenuIsActiveNull()
            Me(Me.m_dtxFormMenu.FormMenuIsActiveColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' DBNull does not read as 0; for example, a row loaded with no order value throws
        ''' StrongTypingException here, so sorting code should check IsFormMenuOrderNull.
        ''' </summary>
        Public Property FormMenuOrder() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuOrderColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuOrder' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxFormMenu.FormMenuOrderColumn) = value
            End Set
        End Property

        Public Function IsFormMenuOrderNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuOrderColumn)
        End Function

        Public Sub SetFormMenuOrderNull()
            Me(Me.m_dtxFormMenu.FormMenuOrderColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Integer DBNull rule as FormMenuOrder, for the position among child entries.
        ''' </summary>
        Public Property FormMenuChildOrder() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtxFormMenu.FormMenuChildOrderColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FormMenuChildOrder' in table 'xFormMenu' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxFormMenu.FormMenuChildOrderColumn) = value
            End Set
        End Property

        Public Function IsFormMenuChildOrderNull() As Boolean
            Return Me.IsNull(Me.m_dtxFormMenu.FormMenuChildOrderColumn)
        End Function

        ''' <summary>
        ''' After this call IsFormMenuChildOrderNull returns True and the getter throws until a
        ''' number is set again.
        ''' </summary>
        Public Sub SetFormMenuChildOrderNull()
            Me(Me.m_dtxFormMenu.FormMenuChildOrderColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    '''Represents a strongly typed in-memory cache of data.
    '''</summary>
    Friend Class clsDsxFormMenu
        Inherits Global.System.Data.DataSet

        ''' <summary>
        ''' The one table this dataset creates in InitClass; InitVars rebinds it after Clone.
        ''' </summary>
        Private dtxFormMenu As clsDtxFormMenu

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Sub New()
            ' InitClass both creates the table and adds it to Tables, so xFormMenu is set once
            ' construction returns.
            MyBase.New()
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property xFormMenu() As clsDtxFormMenu
            Get
                Return Me.dtxFormMenu
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Overrides Function Clone() As Global.System.Data.DataSet
            Dim cln As clsDsxFormMenu = CType(MyBase.Clone, clsDsxFormMenu)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Friend Sub InitVars()
            ' Fetches the table by name; if Tables holds none under that name the field becomes
            ' Nothing and the column rebind is skipped, while a table of another class there makes
            ' CType throw.
            Me.dtxFormMenu = CType(MyBase.Tables("xFormMenu"), clsDtxFormMenu)
            If (Not (Me.dtxFormMenu) Is Nothing) Then
                Me.dtxFormMenu.InitVars()
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitClass()
            ' DataSetName, Prefix and Namespace govern how the dataset is named in XML schema and
            ' data it reads or writes.
            Me.DataSetName = "xFormMenu"
            Me.Prefix = ""
            Me.Namespace = "http://tempuri.org/xFormMenu.xsd"
            ' EnforceConstraints True keeps constraint checks active as rows are added or changed.
            Me.EnforceConstraints = True
            ' Creates the table, which builds its columns, before adding it, so the dataset holds
            ' a fully formed table.
            Me.dtxFormMenu = New clsDtxFormMenu
            MyBase.Tables.Add(Me.dtxFormMenu)
        End Sub

    End Class
End Class
