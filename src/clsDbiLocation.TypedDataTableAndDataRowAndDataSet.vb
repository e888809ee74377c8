' Defines a typed iLocation table with four columns, its typed row, and a DataSet, clsDsiLocation,
' that holds one such table. A new DataSet builds the table in InitClass. Both levels use InitVars
' to rebind their fields by name: the DataSet finds its table, then the table finds its columns.
' This happens after Clone and whenever a table or relation is removed from the DataSet. Rows read
' and write through the table's column properties. LocationID and SiteID are required Long columns
' and cast directly. LocationName and LocationIsActive accept DBNull and raise
' StrongTypingException when read while DBNull.
Partial Friend NotInheritable Class clsDbiLocation

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiLocation
        Inherits Global.System.Data.TypedTableBase(Of clsDriLocation)

        ''' <summary>
        ''' Column references returned by the properties below; InitClass sets them for a new table
        ''' and InitVars rebinds them by name.
        ''' </summary>
        Private m_dcLocationID As Global.System.Data.DataColumn
        Private m_dcLocationName As Global.System.Data.DataColumn
        Private m_dcSiteID As Global.System.Data.DataColumn
        Private m_dcLocationIsActive As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iLocation"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property LocationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLocationID
            End Get
        End Property

        Public ReadOnly Property LocationNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLocationName
            End Get
        End Property

        Public ReadOnly Property SiteIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSiteID
            End Get
        End Property

        Public ReadOnly Property LocationIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLocationIsActive
            End Get
        End Property

        ''' <summary>
        ''' InitVars after the base Clone makes the copy's fields point at its own columns, not at
        ''' columns found by reference to this table.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiLocation = CType(MyBase.Clone, clsDtiLocation)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiLocation
        End Function

        ''' <summary>
        ''' Looks columns up by name, so a column that is absent leaves its field Nothing. The
        ''' DataSet's InitVars calls this after it rebinds its table.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcLocationID = MyBase.Columns("LocationID")
            Me.m_dcLocationName = MyBase.Columns("LocationName")
            Me.m_dcSiteID = MyBase.Columns("SiteID")
            Me.m_dcLocationIsActive = MyBase.Columns("LocationIsActive")
        End Sub

        ''' <summary>
        ''' Add order fixes the ordinals 0 to 3. LocationID and SiteID set AllowDBNull False, so
        ''' their getters cast without DBNull handling, while the other two columns accept DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcLocationID = New Global.System.Data.DataColumn("LocationID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLocationID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLocationID)

            Me.m_dcLocationName = New Global.System.Data.DataColumn("LocationName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLocationName)

            Me.m_dcSiteID = New Global.System.Data.DataColumn("SiteID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSiteID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSiteID)

            Me.m_dcLocationIsActive = New Global.System.Data.DataColumn("LocationIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLocationIsActive)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriLocation(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriLocation)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriLocation
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed table cached at construction; every property goes through its column accessors.
        ''' </summary>
        Private m_dtiLocation As clsDtiLocation

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiLocation = CType(Me.Table, clsDtiLocation)
        End Sub

        Public Property LocationID() As Long
            Get
                Return CType(Me(Me.m_dtiLocation.LocationIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiLocation.LocationIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull value fails the String cast with InvalidCastException, which is rethrown as
        ''' StrongTypingException naming the column.
        ''' </summary>
        Public Property LocationName() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiLocation.LocationNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LocationName' in table 'iLocation' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiLocation.LocationNameColumn) = value
            End Set
        End Property

        Public Property SiteID() As Long
            Get
                Return CType(Me(Me.m_dtiLocation.SiteIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiLocation.SiteIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull value fails the Boolean cast and is reported as StrongTypingException, so a
        ''' caller cannot read an unset flag as False.
        ''' </summary>
        Public Property LocationIsActive() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiLocation.LocationIsActiveColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LocationIsActive' in table 'iLocation' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiLocation.LocationIsActiveColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiLocation
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The one typed table of this DataSet. InitVars replaces it with the table named iLocation in
    ''' Tables, or Nothing when there is none.
    ''' </summary>
    Private dtiLocation As clsDbiLocation.clsDtiLocation

    ''' <summary>
    ''' The handlers are attached after InitClass has added the table. SchemaChanged acts only on
    ''' removals, so the initial Add needs no rebinding either way.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility makes designer serialization write the table's contents, and Browsable
    ''' False keeps it out of property grids. The getter returns Nothing once the iLocation table
    ''' has been removed.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iLocation() As clsDbiLocation.clsDtiLocation
        Get
            Return Me.dtiLocation
        End Get
    End Property

    ''' <summary>
    ''' The base Clone copies the tables into a new clsDsiLocation, and InitVars then points
    ''' dtiLocation, and that table's column fields, at the copy's own objects.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiLocation = CType(MyBase.Clone, clsDsiLocation)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' The lookup is by the name iLocation. A table of that name that is not a clsDtiLocation
        ' makes this cast throw InvalidCastException.
        Me.dtiLocation = CType(MyBase.Tables("iLocation"), clsDbiLocation.clsDtiLocation)
        ' With no iLocation table the field stays Nothing and the column rebinding is skipped.
        If (Not (Me.dtiLocation) Is Nothing) Then
            Me.dtiLocation.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' DataSetName, Prefix and Namespace are the names used when the DataSet is read or written
        ' as XML.
        Me.DataSetName = "iLocation"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iLocation.xsd"
        Me.EnforceConstraints = True
        Me.dtiLocation = New clsDbiLocation.clsDtiLocation
        MyBase.Tables.Add(Me.dtiLocation)
    End Sub

    ''' <summary>
    ''' Runs for changes to both Tables and Relations, but rebinds only on Remove. Removing the
    ''' iLocation table thus leaves dtiLocation Nothing, while adds and refreshes change nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
