' Defines a typed table and row class for company types and a DataSet holding one such table. The
' table builds three columns in its constructor and keeps references in fields that the row
' properties read through; Clone and the DataSet's InitVars bind those fields again by name so
' copies use their own columns. The table creates every row as the typed row class, and the
' DataSet creates and registers the table in its constructor.
Partial Friend NotInheritable Class clsDbxCompanyTypes

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxCompanyTypes
        Inherits Global.System.Data.TypedTableBase(Of clsDrxCompanyTypes)

        ''' <summary>
        ''' References to this table's columns, set by InitClass on construction and by InitVars
        ''' after Clone or when the DataSet binds them again.
        ''' </summary>
        Private m_dcCompanyTypeID As Global.System.Data.DataColumn
        Private m_dcCompanyTypeName As Global.System.Data.DataColumn
        Private m_dcCompanyTypeShow As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "xCompanyTypes"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property CompanyTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyTypeID
            End Get
        End Property

        Public ReadOnly Property CompanyTypeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyTypeName
            End Get
        End Property

        Public ReadOnly Property CompanyTypeShowColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcCompanyTypeShow
            End Get
        End Property

        ''' <summary>
        ''' InitVars after the base Clone makes the copy's fields name the copy's columns rather
        ''' than this table's.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxCompanyTypes = CType(MyBase.Clone, clsDtxCompanyTypes)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxCompanyTypes
        End Function

        ''' <summary>
        ''' A name lookup gives Nothing for a column the table lacks, leaving that field Nothing
        ''' instead of failing here.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcCompanyTypeID = MyBase.Columns("CompanyTypeID")
            Me.m_dcCompanyTypeName = MyBase.Columns("CompanyTypeName")
            Me.m_dcCompanyTypeShow = MyBase.Columns("CompanyTypeShow")
        End Sub

        ''' <summary>
        ''' Only CompanyTypeID rejects DBNull; CompanyTypeName and CompanyTypeShow accept it, so
        ''' their row getters throw on rows where they are unset or null.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcCompanyTypeID = New Global.System.Data.DataColumn("CompanyTypeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcCompanyTypeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcCompanyTypeID)
            Me.m_dcCompanyTypeName = New Global.System.Data.DataColumn("CompanyTypeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCompanyTypeName)
            Me.m_dcCompanyTypeShow = New Global.System.Data.DataColumn("CompanyTypeShow", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcCompanyTypeShow)
        End Sub

        ''' <summary>
        ''' Every row created through this table is a clsDrxCompanyTypes, which the row
        ''' constructor's cast expects.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxCompanyTypes(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxCompanyTypes)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxCompanyTypes
        Inherits Global.System.Data.DataRow

        Private m_dtxCompanyTypes As clsDtxCompanyTypes

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Caches the owning table so the properties reach its column accessors; the cast
            ' throws if the row belongs to another table type.
            Me.m_dtxCompanyTypes = CType(Me.Table, clsDtxCompanyTypes)
        End Sub

        Public Property CompanyTypeID() As Long
            Get
                Return CType(Me(Me.m_dtxCompanyTypes.CompanyTypeIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtxCompanyTypes.CompanyTypeIDColumn) = value
            End Set
        End Property

        Public Property CompanyTypeName() As String
            Get
                Return CType(Me(Me.m_dtxCompanyTypes.CompanyTypeNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxCompanyTypes.CompanyTypeNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' CompanyTypeShow allows DBNull, and CType of DBNull to Boolean throws, so test the column
        ''' for DBNull before reading.
        ''' </summary>
        Public Property CompanyTypeShow() As Boolean
            Get
                Return CType(Me(Me.m_dtxCompanyTypes.CompanyTypeShowColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxCompanyTypes.CompanyTypeShowColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsxCompanyTypes
    Inherits Global.System.Data.DataSet

    Private dtxCompanyTypes As clsDbxCompanyTypes.clsDtxCompanyTypes

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xCompanyTypes() As clsDbxCompanyTypes.clsDtxCompanyTypes
        Get
            Return Me.dtxCompanyTypes
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsxCompanyTypes = CType(MyBase.Clone, clsDsxCompanyTypes)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' Nothing when no table has that name, in which case the column binding is skipped; a
        ' table of another type under that name makes the cast throw.
        Me.dtxCompanyTypes = CType(MyBase.Tables("xCompanyTypes"), clsDbxCompanyTypes.clsDtxCompanyTypes)
        If (Not (Me.dtxCompanyTypes) Is Nothing) Then
            Me.dtxCompanyTypes.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Sets the XML name and namespace used when the set is serialized, turns constraint checks
        ' on, and adds the table so InitVars can find it by name.
        Me.DataSetName = "xCompanyTypes"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xCompanyTypes.xsd"
        Me.EnforceConstraints = True
        Me.dtxCompanyTypes = New clsDbxCompanyTypes.clsDtxCompanyTypes
        MyBase.Tables.Add(Me.dtxCompanyTypes)
    End Sub

End Class
