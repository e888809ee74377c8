' Defines a typed table, row and data set for date codes. The table's constructor runs InitClass
' between BeginInit and EndInit to create three columns (a non-null Long ID, a String description
' and a Boolean active flag) and keeps them in fields. NewRowFromBuilder makes each row a
' clsDriDateCode, whose properties read and write through those column fields. clsDsiDateCode
' builds one such table and exposes it as iDateCode.
Partial Friend NotInheritable Class clsDbiDateCode

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiDateCode
        Inherits Global.System.Data.TypedTableBase(Of clsDriDateCode)

        ''' <summary>
        ''' Only InitClass assigns these fields, and the Column properties return them unchanged.
        ''' The row class indexes by these column objects, not by name.
        ''' </summary>
        Private m_dcDateCodeID As Global.System.Data.DataColumn
        Private m_dcDateCodeDescription As Global.System.Data.DataColumn
        Private m_dcDateCodeIsActive As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iDateCode"
            ' InitClass runs inside BeginInit and EndInit, so the table finishes initializing only
            ' after all three columns exist.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property DateCodeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDateCodeID
            End Get
        End Property

        Public ReadOnly Property DateCodeDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDateCodeDescription
            End Get
        End Property

        Public ReadOnly Property DateCodeIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDateCodeIsActive
            End Get
        End Property

        Private Sub InitClass()
            ' The order in which columns are added fixes their positions, which follow the
            ' table's SELECT list. Only the key column rejects DBNull.
            Me.m_dcDateCodeID = New Global.System.Data.DataColumn("DateCodeID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' The column's default is DBNull, so adding a row whose DateCodeID was never set
            ' raises NoNullAllowedException. The ordinals are ID 0, description 1 and active flag
            ' 2.
            Me.m_dcDateCodeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDateCodeID)
            Me.m_dcDateCodeDescription = New Global.System.Data.DataColumn("DateCodeDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcDateCodeDescription)
            Me.m_dcDateCodeIsActive = New Global.System.Data.DataColumn("DateCodeIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcDateCodeIsActive)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The table calls this for every row it creates, through NewRow or a fill, so each row
            ' is a clsDriDateCode bound to this table.
            Return New clsDriDateCode(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            ' The base table uses this type when it builds arrays of rows.
            Return GetType(clsDriDateCode)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriDateCode
        Inherits Global.System.Data.DataRow

        Private m_dtiDateCode As clsDtiDateCode

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder comes from the owning table, so this cast holds. Caching the table lets
            ' each property reach its column directly.
            Me.m_dtiDateCode = CType(Me.Table, clsDtiDateCode)
        End Sub

        Public Property DateCodeID() As Long
            Get
                Return CType(Me(Me.m_dtiDateCode.DateCodeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiDateCode.DateCodeIDColumn) = value
            End Set
        End Property

        Public Property DateCodeDescription() As String
            Get
                ' A DBNull description makes this conversion throw InvalidCastException, so test
                ' IsNull on DateCodeDescriptionColumn before reading a row that may lack one.
                Return CType(Me(Me.m_dtiDateCode.DateCodeDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiDateCode.DateCodeDescriptionColumn) = value
            End Set
        End Property

        Public Property DateCodeIsActive() As Boolean
            Get
                ' As with the description, a DBNull flag makes this conversion throw
                ' InvalidCastException.
                Return CType(Me(Me.m_dtiDateCode.DateCodeIsActiveColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiDateCode.DateCodeIsActiveColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiDateCode
    Inherits Global.System.Data.DataSet

    Private dtiDateCode As clsDbiDateCode.clsDtiDateCode

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iDateCode() As clsDbiDateCode.clsDtiDateCode
        Get
            ' Only InitClass assigns this field, so the property returns the same table for the
            ' life of the data set.
            Return Me.dtiDateCode
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' The table is named as in the database, so Fill(ds, "iDateCode") fills this typed table
        ' and its rows come back as clsDriDateCode.
        Me.DataSetName = "iDateCode"
        Me.Namespace = "http://tempuri.org/iDateCode.xsd"
        Me.dtiDateCode = New clsDbiDateCode.clsDtiDateCode
        MyBase.Tables.Add(Me.dtiDateCode)
    End Sub

End Class
