' Defines a typed in-memory table for picking slips with a required Long ID and date, plus
' nullable title, note and number strings. It also defines a row type exposing each column as a
' property and a data set that holds one such table. The table creates its columns in its
' constructor and caches them in fields. Each row stores its table and indexes itself with those
' cached columns. After a clone, and after anything is removed from the data set's tables or
' relations, InitVars rebinds the cached table and columns by name. Reading a null string column
' raises StrongTypingException, while the required columns are cast directly.
Partial Friend NotInheritable Class clsDbiPickingSlip

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiPickingSlip
        Inherits Global.System.Data.TypedTableBase(Of clsDriPickingSlip)

        ''' <summary>
        ''' Every row accessor indexes with these cached columns, so each must be bound before any
        ''' row is read.
        ''' </summary>
        Private m_dcPickingSlipID As Global.System.Data.DataColumn
        Private m_dcPickingSlipDateTime As Global.System.Data.DataColumn
        Private m_dcPickingSlipTitle As Global.System.Data.DataColumn
        Private m_dcPickingSlipNote As Global.System.Data.DataColumn
        Private m_dcPickingSlipNo As Global.System.Data.DataColumn

        ''' <summary>
        ''' Sets TableName, then builds the columns between BeginInit and EndInit so they are added
        ''' as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iPickingSlip"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Each column property returns its cached field, which is Nothing when InitVars found no
        ''' column by that name.
        ''' </summary>
        Public ReadOnly Property PickingSlipIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipID
            End Get
        End Property

        Public ReadOnly Property PickingSlipDateTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipDateTime
            End Get
        End Property

        Public ReadOnly Property PickingSlipTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipTitle
            End Get
        End Property

        Public ReadOnly Property PickingSlipNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipNote
            End Get
        End Property

        Public ReadOnly Property PickingSlipNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipNo
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into an instance from CreateInstance; InitVars then
        ''' makes the fields refer to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiPickingSlip = CType(MyBase.Clone, clsDtiPickingSlip)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Ensures the base class creates this typed table when cloning, which the cast in Clone
        ''' depends on.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiPickingSlip
        End Function

        ''' <summary>
        ''' Each lookup is by column name and gives Nothing for a column that is not present.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPickingSlipID = MyBase.Columns("PickingSlipID")
            Me.m_dcPickingSlipDateTime = MyBase.Columns("PickingSlipDateTime")
            Me.m_dcPickingSlipTitle = MyBase.Columns("PickingSlipTitle")
            Me.m_dcPickingSlipNote = MyBase.Columns("PickingSlipNote")
            Me.m_dcPickingSlipNo = MyBase.Columns("PickingSlipNo")
        End Sub

        Private Sub InitClass()
            ' PickingSlipID and PickingSlipDateTime reject DBNull, so both must be set before a
            ' row is added; the title, note and number may be null.
            Me.m_dcPickingSlipID = New Global.System.Data.DataColumn("PickingSlipID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipID)

            Me.m_dcPickingSlipDateTime = New Global.System.Data.DataColumn("PickingSlipDateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipDateTime.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipDateTime)

            Me.m_dcPickingSlipTitle = New Global.System.Data.DataColumn("PickingSlipTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPickingSlipTitle)

            Me.m_dcPickingSlipNote = New Global.System.Data.DataColumn("PickingSlipNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPickingSlipNote)

            ' PickingSlipNo is a String column, so the slip number is held as text.
            Me.m_dcPickingSlipNo = New Global.System.Data.DataColumn("PickingSlipNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPickingSlipNo)
        End Sub

        ''' <summary>
        ''' All rows created by the table pass through here and become clsDriPickingSlip instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriPickingSlip(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriPickingSlip)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriPickingSlip
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once in the constructor; properties look up their columns through
        ''' it.
        ''' </summary>
        Private m_dtiPickingSlip As clsDtiPickingSlip

        ''' <summary>
        ''' Called with the builder from the table's NewRowFromBuilder, so the cast of Me.Table to
        ''' clsDtiPickingSlip holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPickingSlip = CType(Me.Table, clsDtiPickingSlip)
        End Sub

        Public Property PickingSlipID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingSlip.PickingSlipIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingSlip.PickingSlipIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The date is required, so there is no Try; a DBNull read, as on a new unfilled row,
        ''' throws InvalidCastException directly.
        ''' </summary>
        Public Property PickingSlipDateTime() As Date
            Get
                Return CType(Me(Me.m_dtiPickingSlip.PickingSlipDateTimeColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiPickingSlip.PickingSlipDateTimeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The title, note and number share one conversion: the InvalidCastException from casting
        ''' DBNull becomes StrongTypingException with the cause kept as the inner exception.
        ''' </summary>
        Public Property PickingSlipTitle() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPickingSlip.PickingSlipTitleColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PickingSlipTitle' in table 'iPickingSlip' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPickingSlip.PickingSlipTitleColumn) = value
            End Set
        End Property

        Public Property PickingSlipNote() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPickingSlip.PickingSlipNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PickingSlipNote' in table 'iPickingSlip' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPickingSlip.PickingSlipNoteColumn) = value
            End Set
        End Property

        Public Property PickingSlipNo() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPickingSlip.PickingSlipNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PickingSlipNo' in table 'iPickingSlip' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPickingSlip.PickingSlipNoColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiPickingSlip
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The data set's single table, set by InitClass and reset by InitVars.
    ''' </summary>
    Private dtiPickingSlip As clsDbiPickingSlip.clsDtiPickingSlip

    ''' <summary>
    ''' The schema handler is attached after the table is added, inside the BeginInit/EndInit
    ''' bracket.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' One handler instance serves both the tables and the relations collections.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content serialization lets the designer persist the table's contents; Browsable(False) keeps
    ''' the property out of property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iPickingSlip() As clsDbiPickingSlip.clsDtiPickingSlip
        Get
            Return Me.dtiPickingSlip
        End Get
    End Property

    ''' <summary>
    ''' The base copy creates the new data set and its tables; InitVars then binds the clone's field
    ''' and columns to the copied table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiPickingSlip = CType(MyBase.Clone, clsDsiPickingSlip)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' After a removal this lookup can yield Nothing, which the check guards before the column
        ' rebinding.
        Me.dtiPickingSlip = CType(MyBase.Tables("iPickingSlip"), clsDbiPickingSlip.clsDtiPickingSlip)
        If (Not (Me.dtiPickingSlip) Is Nothing) Then
            Me.dtiPickingSlip.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Sets the data set name, empty prefix, XML namespace and constraint enforcement, then creates
    ''' and adds the one table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iPickingSlip"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iPickingSlip.xsd"
        Me.EnforceConstraints = True
        Me.dtiPickingSlip = New clsDbiPickingSlip.clsDtiPickingSlip
        MyBase.Tables.Add(Me.dtiPickingSlip)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals can make the cached table reference stale, so other collection changes are
        ' ignored.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
