' Typed in-memory table named iRecertificationSignage with four columns: an ID, the signage value,
' a sort order and an active flag. The public constructor builds the columns through InitClass
' inside BeginInit/EndInit. The serialization constructor and Clone let the base class rebuild the
' schema, then call InitVars to look the four cached column fields up by name. The constructor
' taking another table copies only table-level settings and binds no columns. The column
' properties, Count and the typed indexer only read those fields and the Rows collection, so a
' path that adds columns without a later InitVars leaves the column properties returning Nothing.
Partial Friend NotInheritable Class clsDbiRecertificationSignage

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiRecertificationSignage

        ''' <summary>
        ''' TableName is set before InitClass, so the columns are created on a table that already
        ''' carries its database name; BeginInit and EndInit bracket the whole schema setup.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRecertificationSignage"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Requires table.DataSet to be non-Nothing, because each comparison below reads it.
        ''' CaseSensitive, Locale and Namespace are copied only when they differ from the DataSet's
        ''' values, so settings the source merely inherited stay inherited here.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their names through ToString, so two distinct CultureInfo
            ' objects for en-US count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally; no columns or rows are
            ' copied.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores columns and rows from the serialized data; InitClass does
        ''' not run on this path, so InitVars binds the cached fields afterwards.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property RecertificationSignageIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignageID
            End Get
        End Property

        Public ReadOnly Property RecertificationSignageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignage
            End Get
        End Property

        Public ReadOnly Property RecertificationSignageOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignageOrder
            End Get
        End Property

        Public ReadOnly Property RecertificationSignageIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignageIsActive
            End Get
        End Property

        ''' <summary>
        ''' Same as Rows.Count, so rows marked Deleted but not yet accepted are counted too.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at index to the typed row; an index outside 0 to Count - 1 throws from the
        ''' Rows collection.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRecertificationSignage
            Get
                Return CType(Me.Rows(index), clsDriRecertificationSignage)
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone copies the schema into a new instance obtained from CreateInstance;
        ''' InitVars then points the copy's cached fields at the copy's own columns, found by name.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRecertificationSignage = CType(MyBase.Clone, clsDtiRecertificationSignage)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it needs a new table of the same kind, as in Clone, so
        ''' copies are clsDtiRecertificationSignage rather than plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRecertificationSignage
        End Function

        ''' <summary>
        ''' Each column is found by name; a name missing from Columns leaves its field Nothing, and
        ''' the matching property then returns Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRecertificationSignageID = MyBase.Columns("RecertificationSignageID")
            Me.m_dcRecertificationSignage = MyBase.Columns("RecertificationSignage")
            Me.m_dcRecertificationSignageOrder = MyBase.Columns("RecertificationSignageOrder")
            Me.m_dcRecertificationSignageIsActive = MyBase.Columns("RecertificationSignageIsActive")
        End Sub

    End Class

End Class
