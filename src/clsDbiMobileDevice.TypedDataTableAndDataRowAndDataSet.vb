' Defines a typed in-memory table of five columns keyed by a non-null Guid, a row type whose
' properties read and write those columns, and a data set that holds one such table. The table
' builds its columns once in its constructor and keeps each one in a field. Each row keeps a
' reference to its owning table and goes through those fields on every read and write. After a
' clone, or when the data set's tables or relations lose a member, InitVars looks the table and
' columns up again by name so the fields refer to what the current object holds. Reading a null
' nullable column through a row property raises StrongTypingException instead of returning a
' value.
Partial Friend NotInheritable Class clsDbiMobileDevice

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiMobileDevice
        Inherits Global.System.Data.TypedTableBase(Of clsDriMobileDevice)

        ''' <summary>
        ''' Each column field is set twice: by InitClass on construction and by InitVars after a
        ''' clone; the row properties depend on these being non-Nothing.
        ''' </summary>
        Private m_dcMobileDeviceID As Global.System.Data.DataColumn
        Private m_dcMobileDeviceName As Global.System.Data.DataColumn
        Private m_dcMobileDeviceDate As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcMobileDeviceAction As Global.System.Data.DataColumn

        ''' <summary>
        ''' Names the table before building columns; BeginInit and EndInit bracket InitClass so the
        ''' column additions are treated as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iMobileDevice"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Column accessors return the cached field, so they return Nothing if the last InitVars
        ''' found no column of that name.
        ''' </summary>
        Public ReadOnly Property MobileDeviceIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileDeviceID
            End Get
        End Property

        Public ReadOnly Property MobileDeviceNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileDeviceName
            End Get
        End Property

        Public ReadOnly Property MobileDeviceDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileDeviceDate
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property MobileDeviceActionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcMobileDeviceAction
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone copies the schema into a new instance obtained from CreateInstance;
        ''' InitVars then points the clone's fields at the columns the clone holds, by name.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiMobileDevice = CType(MyBase.Clone, clsDtiMobileDevice)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class create clones and empty copies of this derived type rather than a
        ''' plain DataTable, which the cast in Clone relies on.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiMobileDevice
        End Function

        ''' <summary>
        ''' A name lookup returns Nothing for an absent column, so a renamed or removed column
        ''' leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcMobileDeviceID = MyBase.Columns("MobileDeviceID")
            Me.m_dcMobileDeviceName = MyBase.Columns("MobileDeviceName")
            Me.m_dcMobileDeviceDate = MyBase.Columns("MobileDeviceDate")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcMobileDeviceAction = MyBase.Columns("MobileDeviceAction")
        End Sub

        Private Sub InitClass()
            ' MobileDeviceID is the only column here that rejects DBNull, so a row with a null ID
            ' cannot be added; the other four allow nulls. Element mapping writes each value as a
            ' child XML element when the table is serialized.
            Me.m_dcMobileDeviceID = New Global.System.Data.DataColumn("MobileDeviceID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcMobileDeviceID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcMobileDeviceID)

            Me.m_dcMobileDeviceName = New Global.System.Data.DataColumn("MobileDeviceName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileDeviceName)

            Me.m_dcMobileDeviceDate = New Global.System.Data.DataColumn("MobileDeviceDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileDeviceDate)

            ' ContactID is stored as Decimal, so its row property returns a Decimal, not an
            ' integer type.
            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)

            Me.m_dcMobileDeviceAction = New Global.System.Data.DataColumn("MobileDeviceAction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcMobileDeviceAction)
        End Sub

        ''' <summary>
        ''' The base class calls this whenever it creates a row, so rows from NewRow or from loading
        ''' are clsDriMobileDevice instances.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriMobileDevice(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriMobileDevice)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriMobileDevice
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once in the constructor; every property uses it to find its
        ''' column object.
        ''' </summary>
        Private m_dtiMobileDevice As clsDtiMobileDevice

        ''' <summary>
        ''' The table's NewRowFromBuilder supplies the builder, so Me.Table is already a
        ''' clsDtiMobileDevice and the cast succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiMobileDevice = CType(Me.Table, clsDtiMobileDevice)
        End Sub

        ''' <summary>
        ''' No Try here because the column disallows DBNull; a new row read before its ID is set
        ''' still throws InvalidCastException from the CType.
        ''' </summary>
        Public Property MobileDeviceID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiMobileDevice.MobileDeviceIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiMobileDevice.MobileDeviceIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CType on a DBNull value raises InvalidCastException, which is rethrown as
        ''' StrongTypingException with the original as the inner exception; the other nullable
        ''' columns use the same pattern.
        ''' </summary>
        Public Property MobileDeviceName() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMobileDevice.MobileDeviceNameColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileDeviceName' in table 'iMobileDevice' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiMobileDevice.MobileDeviceNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull date has no Date equivalent, so it surfaces as StrongTypingException rather
        ''' than as a default date.
        ''' </summary>
        Public Property MobileDeviceDate() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiMobileDevice.MobileDeviceDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileDeviceDate' in table 'iMobileDevice' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                Me(Me.m_dtiMobileDevice.MobileDeviceDateColumn) = value
            End Set
        End Property

        Public Property ContactID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiMobileDevice.ContactIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContactID' in table 'iMobileDevice' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiMobileDevice.ContactIDColumn) = value
            End Set
        End Property

        Public Property MobileDeviceAction() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiMobileDevice.MobileDeviceActionColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MobileDeviceAction' in table 'iMobileDevice' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiMobileDevice.MobileDeviceActionColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiMobileDevice
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Holds the one table this data set creates; InitVars resets it from the Tables collection.
    ''' </summary>
    Private dtiMobileDevice As clsDbiMobileDevice.clsDtiMobileDevice

    ''' <summary>
    ''' The handlers are attached only after InitClass has added the table, and all of it runs
    ''' inside the BeginInit/EndInit bracket.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' One delegate serves both the Tables and the Relations collections, so a removal from
        ' either triggers InitVars.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Content visibility tells the designer to serialize the table's contents, and
    ''' Browsable(False) hides the property from property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iMobileDevice() As clsDbiMobileDevice.clsDtiMobileDevice
        Get
            Return Me.dtiMobileDevice
        End Get
    End Property

    ''' <summary>
    ''' The base clone copies the tables into a new data set; InitVars then binds the field to the
    ''' clone's own table and, through it, that table's columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiMobileDevice = CType(MyBase.Clone, clsDsiMobileDevice)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' The lookup by name yields Nothing once the table has been removed, hence the Nothing
        ' check before rebinding the columns.
        Me.dtiMobileDevice = CType(MyBase.Tables("iMobileDevice"), clsDbiMobileDevice.clsDtiMobileDevice)
        If (Not (Me.dtiMobileDevice) Is Nothing) Then
            Me.dtiMobileDevice.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' The data set and its table share one name, and the empty Prefix leaves the XML namespace
    ''' without a prefix.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iMobileDevice"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iMobileDevice.xsd"
        Me.EnforceConstraints = True
        Me.dtiMobileDevice = New clsDbiMobileDevice.clsDtiMobileDevice
        MyBase.Tables.Add(Me.dtiMobileDevice)
    End Sub

    ''' <summary>
    ''' Additions are ignored because they cannot invalidate the cached table field; only a removal
    ''' can leave it referring to a table no longer in the set.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
