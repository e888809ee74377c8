' Supplies the constructors, column accessors, row count, typed indexer and cloning for the nested
' table clsDtiRecertificationCondition. Its four column fields are either built by InitClass or,
' when the columns arrive by serialization or cloning, bound by name in InitVars. Until one of
' these runs, the ...Column properties return Nothing.
Partial Friend NotInheritable Class clsDbiRecertificationCondition

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiRecertificationCondition

        ''' <summary>
        ''' The fixed table name is set first, and InitClass then runs between BeginInit and EndInit
        ''' so the column set is added as one initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRecertificationCondition"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings only, taking CaseSensitive, Locale and Namespace just where
        ''' they differ from the source's DataSet. No columns are copied, so the fields stay Nothing
        ''' until InitVars runs.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base restores the columns from the serialized data, so only InitVars is needed to
        ''' bind the fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RecertificationConditionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConditionID
            End Get
        End Property

        Public ReadOnly Property RecertificationConditionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationCondition
            End Get
        End Property

        Public ReadOnly Property RecertificationConditionOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConditionOrder
            End Get
        End Property

        Public ReadOnly Property RecertificationConditionIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConditionIsActive
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An out-of-range index throws from Rows, and the cast expects rows created by this typed
        ''' table.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRecertificationCondition
            Get
                Return CType(Me.Rows(index), clsDriRecertificationCondition)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRecertificationCondition = CType(MyBase.Clone, clsDtiRecertificationCondition)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRecertificationCondition
        End Function

        ''' <summary>
        ''' Columns(name) returns Nothing for an absent name, so a missing column leaves its field
        ''' Nothing instead of failing here.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRecertificationConditionID = MyBase.Columns("RecertificationConditionID")
            Me.m_dcRecertificationCondition = MyBase.Columns("RecertificationCondition")
            Me.m_dcRecertificationConditionOrder = MyBase.Columns("RecertificationConditionOrder")
            Me.m_dcRecertificationConditionIsActive = MyBase.Columns("RecertificationConditionIsActive")
        End Sub

    End Class

End Class
