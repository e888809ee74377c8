' Strongly typed ADO.NET table and row classes for iTax. It has two columns: TaxID, a non-null
' Long, and TaxAmount, a Double. clsDtiTax creates the columns in InitClass, or re-reads them by
' name in InitVars after a clone. clsDriTax reads and writes values through those cached column
' references, so they must be set before any row is used. clsDtiTaxRowChangeEventArgs pairs a
' typed row with a DataRowAction.
Partial Friend NotInheritable Class clsDbiTax

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiTax
        Inherits Global.System.Data.TypedTableBase(Of clsDriTax)

        ''' <summary>
        ''' These references are set by InitClass for a new table and by InitVars for a clone. The
        ''' row properties index through them.
        ''' </summary>
        Private m_dcTaxID As Global.System.Data.DataColumn
        Private m_dcTaxAmount As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iTax"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies settings from a source table that must belong to a DataSet, because table.DataSet
        ''' is dereferenced. CaseSensitive, Locale and Namespace are copied only when they differ
        ''' from that DataSet's values. No columns are created here.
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

        Public ReadOnly Property TaxIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaxID
            End Get
        End Property

        Public ReadOnly Property TaxAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaxAmount
            End Get
        End Property

        ''' <summary>
        ''' InitVars re-points the column fields at the clone's own columns, so the clone's rows
        ''' index that table and not this one.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTax = CType(MyBase.Clone, clsDtiTax)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Makes the base Clone produce a clsDtiTax, so the cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTax
        End Function

        Friend Sub InitVars()
            Me.m_dcTaxID = MyBase.Columns("TaxID")
            Me.m_dcTaxAmount = MyBase.Columns("TaxAmount")
        End Sub

        ''' <summary>
        ''' Only TaxID rejects DBNull. A null TaxAmount makes the typed getter throw, so check
        ''' IsNull(TaxAmountColumn) before reading it.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTaxID = New Global.System.Data.DataColumn("TaxID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTaxID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTaxID)
            Me.m_dcTaxAmount = New Global.System.Data.DataColumn("TaxAmount", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaxAmount)
        End Sub

        ''' <summary>
        ''' Every row this table creates becomes a clsDriTax, which keeps casts to the typed row
        ''' valid.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTax(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTax)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTax
        Inherits Global.System.Data.DataRow

        Private m_dtiTax As clsDtiTax

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The table is cached once, because a row never moves to another table.
            Me.m_dtiTax = CType(Me.Table, clsDtiTax)
        End Sub

        Public Property TaxID() As Long
            Get
                Return CType(Me(Me.m_dtiTax.TaxIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiTax.TaxIDColumn) = value
            End Set
        End Property

        Public Property TaxAmount() As Double
            Get
                Return CType(Me(Me.m_dtiTax.TaxAmountColumn), Double)
            End Get
            Set(ByVal value As Double)
                Me(Me.m_dtiTax.TaxAmountColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTaxRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriTax
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriTax, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTax
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class
