' Defines a typed table and typed row for xAddresses records and, after the enclosing class, a
' DataSet holding one such table. The table has nine columns: the required Long AddressID, two
' String address lines, and six Long reference IDs for suburb, state, address type, postcode,
' country and company that may hold DBNull. InitClass creates the columns and keeps each in a
' field, the row's properties go through those fields via the row's stored table, and InitVars
' rebinds the fields by name after Clone. NewRowFromBuilder is what makes each row the table
' creates a clsDrxAddresses, so the row's cast of Me.Table holds.
Partial Friend NotInheritable Class clsDbxAddresses

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxAddresses
        Inherits Global.System.Data.TypedTableBase(Of clsDrxAddresses)

        ''' <summary>
        ''' Column fields that the row properties use as indexers; set by InitClass when the table
        ''' is built and by InitVars after a clone, so each refers to a column of this very table.
        ''' </summary>
        Private m_dcAddressID As Global.System.Data.DataColumn
        Private m_dcAddressLine1 As Global.System.Data.DataColumn
        Private m_dcAddressLine2 As Global.System.Data.DataColumn
        Private m_dcSuburbID As Global.System.Data.DataColumn
        Private m_dcStateID As Global.System.Data.DataColumn
        Private m_dcAddressTypeID As Global.System.Data.DataColumn
        Private m_dcPostcodeID As Global.System.Data.DataColumn
        Private m_dcCountryID As Global.System.Data.DataColumn
        Private m_dcCompanyID As Global.System.Data.DataColumn

        ''' <summary>
        ''' "xAddresses" is also the name clsDsxAddresses.InitVars searches for, so the two must
        ''' change together.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xAddresses"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' These accessors hand out the same column objects the row properties use, for code that
        ''' indexes rows or binds by DataColumn rather than by name.
        ''' </summary>
        Public ReadOnly Property AddressIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressID
            End Get
        End Property

        Public ReadOnly Property AddressLine1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressLine1
            End Get
        End Property

        Public ReadOnly Property AddressLine2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressLine2
            End Get
        End Property

        Public ReadOnly Property SuburbIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSuburbID
            End Get
        End Property

        Public ReadOnly Property StateIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStateID
            End Get
        End Property

        Public ReadOnly Property AddressTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressTypeID
            End Get
        End Property

        Public ReadOnly Property PostcodeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPostcodeID
            End Get
        End Property

        Public ReadOnly Property CountryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCountryID
            End Get
        End Property

        Public ReadOnly Property CompanyIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyID
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into an instance made by CreateInstance; InitVars then
        ''' rebinds all nine fields to the copy's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxAddresses = CType(MyBase.Clone, clsDtxAddresses)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone and Copy produce a clsDtxAddresses instead of a plain DataTable, so
        ''' the copy keeps the typed rows.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxAddresses
        End Function

        ''' <summary>
        ''' By-name lookup of all nine columns; each name must match InitClass exactly, and a name
        ''' that is not found leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcAddressID = MyBase.Columns("AddressID")
            Me.m_dcAddressLine1 = MyBase.Columns("AddressLine1")
            Me.m_dcAddressLine2 = MyBase.Columns("AddressLine2")
            Me.m_dcSuburbID = MyBase.Columns("SuburbID")
            Me.m_dcStateID = MyBase.Columns("StateID")
            Me.m_dcAddressTypeID = MyBase.Columns("AddressTypeID")
            Me.m_dcPostcodeID = MyBase.Columns("PostcodeID")
            Me.m_dcCountryID = MyBase.Columns("CountryID")
            Me.m_dcCompanyID = MyBase.Columns("CompanyID")
        End Sub

        ''' <summary>
        ''' Only AddressID has AllowDBNull False; the other eight columns accept DBNull, even though
        ''' their row getters cannot return it.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcAddressID = New Global.System.Data.DataColumn("AddressID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAddressID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAddressID)
            Me.m_dcAddressLine1 = New Global.System.Data.DataColumn("AddressLine1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressLine1)
            Me.m_dcAddressLine2 = New Global.System.Data.DataColumn("AddressLine2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressLine2)
            ' The six reference IDs are nullable Longs, so a row can be stored with any of them
            ' unset.
            Me.m_dcSuburbID = New Global.System.Data.DataColumn("SuburbID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSuburbID)
            Me.m_dcStateID = New Global.System.Data.DataColumn("StateID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcStateID)
            Me.m_dcAddressTypeID = New Global.System.Data.DataColumn("AddressTypeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressTypeID)
            Me.m_dcPostcodeID = New Global.System.Data.DataColumn("PostcodeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPostcodeID)
            Me.m_dcCountryID = New Global.System.Data.DataColumn("CountryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCountryID)
            Me.m_dcCompanyID = New Global.System.Data.DataColumn("CompanyID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCompanyID)
        End Sub

        ''' <summary>
        ''' Called by the base table for every new row, including rows added by a fill, so each row
        ''' is a clsDrxAddresses.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxAddresses(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which type to use when it allocates arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxAddresses)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxAddresses
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Set once in the constructor so every property reaches its column without casting
        ''' Me.Table again.
        ''' </summary>
        Private m_dtxAddresses As clsDtxAddresses

        ''' <summary>
        ''' The cast throws InvalidCastException when the builder belongs to a table other than
        ''' clsDtxAddresses.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxAddresses = CType(Me.Table, clsDtxAddresses)
        End Sub

        ''' <summary>
        ''' AddressID is required, but a new row read before it is assigned still holds DBNull, and
        ''' this getter then throws InvalidCastException.
        ''' </summary>
        Public Property AddressID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.AddressIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.AddressIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CType(DBNull.Value, String) throws InvalidCastException, so an address line stored as
        ''' DBNull cannot be read here; test IsNull on AddressLine1Column first.
        ''' </summary>
        Public Property AddressLine1() As String
            Get
                Return CType(Me(Me.m_dtxAddresses.AddressLine1Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxAddresses.AddressLine1Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as AddressLine1: a DBNull second line throws instead of returning Nothing or
        ''' an empty string.
        ''' </summary>
        Public Property AddressLine2() As String
            Get
                Return CType(Me(Me.m_dtxAddresses.AddressLine2Column), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxAddresses.AddressLine2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Example: for a row filled with a NULL SuburbID, the getter runs CType(DBNull.Value,
        ''' Long) and throws InvalidCastException rather than returning 0.
        ''' </summary>
        Public Property SuburbID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.SuburbIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.SuburbIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same nullable-Long rule as SuburbID: test IsNull on StateIDColumn before reading.
        ''' </summary>
        Public Property StateID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.StateIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.StateIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the address type reference; a DBNull value throws here, as with the other nullable
        ''' IDs.
        ''' </summary>
        Public Property AddressTypeID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.AddressTypeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.AddressTypeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The Long setter cannot store DBNull; clearing the postcode needs DBNull.Value assigned
        ''' through the row's column indexer.
        ''' </summary>
        Public Property PostcodeID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.PostcodeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.PostcodeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same nullable-Long rule: a missing country throws on read.
        ''' </summary>
        Public Property CountryID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.CountryIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.CountryIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same nullable-Long rule for the company reference as for the other five IDs.
        ''' </summary>
        Public Property CompanyID() As Long
            Get
                Return CType(Me(Me.m_dtxAddresses.CompanyIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddresses.CompanyIDColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxAddresses
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The one table this DataSet holds, created in InitClass and fetched again by InitVars after
    ''' Clone.
    ''' </summary>
    Private dtxAddresses As clsDbxAddresses.clsDtxAddresses

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Hidden from the designer's property grid; the table is serialized as content.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xAddresses() As clsDbxAddresses.clsDtxAddresses
        Get
            Return Me.dtxAddresses
        End Get
    End Property

    ''' <summary>
    ''' After the base Clone, InitVars points the field at the copy's own xAddresses table and
    ''' rebinds that table's columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsxAddresses = CType(MyBase.Clone, clsDsxAddresses)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Looks the table up by the name "xAddresses"; when it is absent the cast yields Nothing and
    ''' the If skips InitVars, while a same-named table of another type throws InvalidCastException.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.dtxAddresses = CType(MyBase.Tables("xAddresses"), clsDbxAddresses.clsDtxAddresses)
        If (Not (Me.dtxAddresses) Is Nothing) Then
            Me.dtxAddresses.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Creates the table and adds it to Tables; EnforceConstraints True makes the DataSet check the
    ''' table's constraints as rows change.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xAddresses"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xAddresses.xsd"
        Me.EnforceConstraints = True
        Me.dtxAddresses = New clsDbxAddresses.clsDtxAddresses
        MyBase.Tables.Add(Me.dtxAddresses)
    End Sub

End Class
