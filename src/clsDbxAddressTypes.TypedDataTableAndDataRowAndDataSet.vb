' Defines a typed table and typed row for xAddressTypes records and, after the enclosing class, a
' DataSet that holds one such table. The table's constructor builds three columns in InitClass and
' keeps each one in a field, and every row property reads and writes its value through those
' fields via the row's own reference to its table. NewRowFromBuilder makes every row this table
' creates a clsDrxAddressTypes, which is what lets the row cast Me.Table to the typed table. Clone
' on both the table and the DataSet calls InitVars afterwards, so the copy's fields point at the
' copy's own columns and table.
Partial Friend NotInheritable Class clsDbxAddressTypes

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxAddressTypes
        Inherits Global.System.Data.TypedTableBase(Of clsDrxAddressTypes)

        ''' <summary>
        ''' Set by InitClass at construction and again by InitVars after Clone; the row properties
        ''' index by these column objects, so they must belong to this table instance.
        ''' </summary>
        Private m_dcAddressTypeID As Global.System.Data.DataColumn
        Private m_dcAddressTypeName As Global.System.Data.DataColumn
        Private m_dcAddressTypeShow As Global.System.Data.DataColumn

        ''' <summary>
        ''' The name "xAddressTypes" is also the key clsDsxAddressTypes.InitVars looks up, so
        ''' changing it here means changing it there too.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xAddressTypes"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property AddressTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressTypeID
            End Get
        End Property

        Public ReadOnly Property AddressTypeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressTypeName
            End Get
        End Property

        Public ReadOnly Property AddressTypeShowColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcAddressTypeShow
            End Get
        End Property

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema; InitVars
        ''' then rebinds the copy's fields by column name so rows of the copy read the copy's
        ''' columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxAddressTypes = CType(MyBase.Clone, clsDtxAddressTypes)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxAddressTypes
        End Function

        ''' <summary>
        ''' Looks each column up by name, so renaming a column in InitClass needs the same rename
        ''' here; a name that is not found leaves its field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcAddressTypeID = MyBase.Columns("AddressTypeID")
            Me.m_dcAddressTypeName = MyBase.Columns("AddressTypeName")
            Me.m_dcAddressTypeShow = MyBase.Columns("AddressTypeShow")
        End Sub

        ''' <summary>
        ''' Only AddressTypeID refuses DBNull; the name and the show flag may be null, and each
        ''' column converts assigned values to its Long, String or Boolean type.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcAddressTypeID = New Global.System.Data.DataColumn("AddressTypeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcAddressTypeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcAddressTypeID)
            Me.m_dcAddressTypeName = New Global.System.Data.DataColumn("AddressTypeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressTypeName)
            Me.m_dcAddressTypeShow = New Global.System.Data.DataColumn("AddressTypeShow", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcAddressTypeShow)
        End Sub

        ''' <summary>
        ''' Called by the base table whenever it makes a row, as with NewRow or a fill, so each row
        ''' of this table is a clsDrxAddressTypes.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxAddressTypes(builder)
        End Function

        ''' <summary>
        ''' Gives the base table the row type it uses when it creates arrays of rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxAddressTypes)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxAddressTypes
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Set once from Me.Table in the constructor; the cast expects a builder from
        ''' clsDtxAddressTypes.NewRowFromBuilder and throws InvalidCastException for any other
        ''' table.
        ''' </summary>
        Private m_dtxAddressTypes As clsDtxAddressTypes

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxAddressTypes = CType(Me.Table, clsDtxAddressTypes)
        End Sub

        ''' <summary>
        ''' The getter unboxes the stored value with CType; on a row whose ID is still DBNull, such
        ''' as a new row before assignment, it throws InvalidCastException.
        ''' </summary>
        Public Property AddressTypeID() As Long
            Get
                Return CType(Me(Me.m_dtxAddressTypes.AddressTypeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxAddressTypes.AddressTypeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CType(DBNull.Value, String) throws InvalidCastException, so a row with no name fails
        ''' here instead of returning Nothing; test IsNull on the column first.
        ''' </summary>
        Public Property AddressTypeName() As String
            Get
                Return CType(Me(Me.m_dtxAddressTypes.AddressTypeNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxAddressTypes.AddressTypeNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule for the flag: a DBNull value throws on read, and is not treated as False.
        ''' </summary>
        Public Property AddressTypeShow() As Boolean
            Get
                Return CType(Me(Me.m_dtxAddressTypes.AddressTypeShowColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxAddressTypes.AddressTypeShowColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxAddressTypes
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The one table this DataSet holds, created in InitClass and fetched again by InitVars after
    ''' Clone.
    ''' </summary>
    Private dtxAddressTypes As clsDbxAddressTypes.clsDtxAddressTypes

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' Hidden from the designer's property grid, with the table serialized as content rather than
    ''' as a reference.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xAddressTypes() As clsDbxAddressTypes.clsDtxAddressTypes
        Get
            Return Me.dtxAddressTypes
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsxAddressTypes = CType(MyBase.Clone, clsDsxAddressTypes)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Fetches the table by the name "xAddressTypes"; when it is absent the cast yields Nothing and
    ''' the If skips rebinding, while a table of that name that is not a clsDtxAddressTypes throws
    ''' InvalidCastException.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        Me.dtxAddressTypes = CType(MyBase.Tables("xAddressTypes"), clsDbxAddressTypes.clsDtxAddressTypes)
        If (Not (Me.dtxAddressTypes) Is Nothing) Then
            Me.dtxAddressTypes.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' EnforceConstraints is True, so the table's constraints are checked as rows change inside
    ''' this DataSet.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xAddressTypes"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xAddressTypes.xsd"
        Me.EnforceConstraints = True
        Me.dtxAddressTypes = New clsDbxAddressTypes.clsDtxAddressTypes
        MyBase.Tables.Add(Me.dtxAddressTypes)
    End Sub

End Class
