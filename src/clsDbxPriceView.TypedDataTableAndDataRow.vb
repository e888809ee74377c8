' Holds a typed table of Boolean price flags keyed by a Guid, and part of its typed row. The
' table's constructor builds ten columns: a required Guid ID, a Decimal PrivilegeID and eight
' Boolean columns for cost, average and six sale levels. It caches them in fields that the column
' properties expose. A second constructor copies only table-level settings from another table.
' Rows come from NewRowFromBuilder, keep a reference to the table, and read and write cells
' through its column properties, reporting DBNull reads as StrongTypingException next to IsNull
' and SetNull helpers. Clone relies on InitVars to rebind the column fields by name.
Partial Friend NotInheritable Class clsDbxPriceView

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxPriceView
        Inherits Global.System.Data.TypedTableBase(Of clsDrxPriceView)

        ''' <summary>
        ''' Column references set by InitClass or InitVars. After the copying constructor alone they
        ''' are still Nothing.
        ''' </summary>
        Private m_dcPriceViewID As Global.System.Data.DataColumn
        Private m_dcPrivilegeID As Global.System.Data.DataColumn
        Private m_dcPriceViewCost As Global.System.Data.DataColumn
        Private m_dcPriceViewAverage As Global.System.Data.DataColumn
        Private m_dcPriceViewSale As Global.System.Data.DataColumn
        Private m_dcPriceViewSale1 As Global.System.Data.DataColumn
        Private m_dcPriceViewSale2 As Global.System.Data.DataColumn
        Private m_dcPriceViewSale3 As Global.System.Data.DataColumn
        Private m_dcPriceViewSale4 As Global.System.Data.DataColumn
        Private m_dcPriceViewSale5 As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds the columns through InitClass between BeginInit and EndInit, so the fields are
        ''' set before any row is created.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "xPriceView"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies the table name, prefix and minimum capacity from table, but no columns or rows,
        ''' and does not call InitClass. table must be in a DataSet, because each comparison
        ''' dereferences table.DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' These three settings are copied only when they differ from the DataSet's. Cultures
            ' are compared by the names ToString returns, so a table in fr-FR under an en-US
            ' DataSet passes fr-FR on, while matching names leave this table's own value.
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

        Public ReadOnly Property PriceViewIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewID
            End Get
        End Property

        Public ReadOnly Property PrivilegeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPrivilegeID
            End Get
        End Property

        Public ReadOnly Property PriceViewCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewCost
            End Get
        End Property

        Public ReadOnly Property PriceViewAverageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewAverage
            End Get
        End Property

        Public ReadOnly Property PriceViewSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale
            End Get
        End Property

        Public ReadOnly Property PriceViewSale1Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale1
            End Get
        End Property

        Public ReadOnly Property PriceViewSale2Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale2
            End Get
        End Property

        Public ReadOnly Property PriceViewSale3Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale3
            End Get
        End Property

        Public ReadOnly Property PriceViewSale4Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale4
            End Get
        End Property

        Public ReadOnly Property PriceViewSale5Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPriceViewSale5
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into a new instance from CreateInstance. InitVars then
        ''' binds the clone's column fields to the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxPriceView = CType(MyBase.Clone, clsDtxPriceView)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning the typed class lets base operations that need a fresh table produce a
        ''' clsDtxPriceView.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxPriceView
        End Function

        ''' <summary>
        ''' Rebinds each field by column name from the current Columns. A name that is not found
        ''' leaves its field Nothing, and row accessors that use that field then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPriceViewID = MyBase.Columns("PriceViewID")
            Me.m_dcPrivilegeID = MyBase.Columns("PrivilegeID")
            Me.m_dcPriceViewCost = MyBase.Columns("PriceViewCost")
            Me.m_dcPriceViewAverage = MyBase.Columns("PriceViewAverage")
            Me.m_dcPriceViewSale = MyBase.Columns("PriceViewSale")
            Me.m_dcPriceViewSale1 = MyBase.Columns("PriceViewSale1")
            Me.m_dcPriceViewSale2 = MyBase.Columns("PriceViewSale2")
            Me.m_dcPriceViewSale3 = MyBase.Columns("PriceViewSale3")
            Me.m_dcPriceViewSale4 = MyBase.Columns("PriceViewSale4")
            Me.m_dcPriceViewSale5 = MyBase.Columns("PriceViewSale5")
        End Sub

        ''' <summary>
        ''' Adds the columns in the order that fixes their ordinals: 0 PriceViewID, 1 PrivilegeID, 2
        ''' PriceViewCost, 3 PriceViewAverage, 4 PriceViewSale, and 5 to 9 for PriceViewSale1 to
        ''' PriceViewSale5.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcPriceViewID = New Global.System.Data.DataColumn("PriceViewID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            ' Makes the ID the one required column, so a row cannot join the table while its
            ' PriceViewID is DBNull.
            Me.m_dcPriceViewID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPriceViewID)
            Me.m_dcPrivilegeID = New Global.System.Data.DataColumn("PrivilegeID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPrivilegeID)
            ' This column and the seven after it are Boolean with no default value, so a new row's
            ' flags start as DBNull rather than False.
            Me.m_dcPriceViewCost = New Global.System.Data.DataColumn("PriceViewCost", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewCost)
            Me.m_dcPriceViewAverage = New Global.System.Data.DataColumn("PriceViewAverage", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewAverage)
            Me.m_dcPriceViewSale = New Global.System.Data.DataColumn("PriceViewSale", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale)
            Me.m_dcPriceViewSale1 = New Global.System.Data.DataColumn("PriceViewSale1", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale1)
            Me.m_dcPriceViewSale2 = New Global.System.Data.DataColumn("PriceViewSale2", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale2)
            Me.m_dcPriceViewSale3 = New Global.System.Data.DataColumn("PriceViewSale3", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale3)
            Me.m_dcPriceViewSale4 = New Global.System.Data.DataColumn("PriceViewSale4", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale4)
            Me.m_dcPriceViewSale5 = New Global.System.Data.DataColumn("PriceViewSale5", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPriceViewSale5)
        End Sub

        ''' <summary>
        ''' The base table calls this for every row it builds, so NewRow returns a clsDrxPriceView.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxPriceView(builder)
        End Function

        ''' <summary>
        ''' Reports the row class so that arrays of rows built by the base table are typed as
        ''' clsDrxPriceView.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxPriceView)
        End Function

    End Class

    Partial Friend Class clsDrxPriceView

        ''' <summary>
        ''' Caches the owning table so accessors reach the column objects directly. This relies on
        ''' the row coming from clsDtxPriceView.NewRowFromBuilder, because any other table type
        ''' makes the CType throw.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxPriceView = CType(Me.Table, clsDtxPriceView)
        End Sub

        ''' <summary>
        ''' Has no DBNull handling because the column disallows DBNull. Reading it on a row fresh
        ''' from NewRow, before an ID is assigned, throws InvalidCastException unwrapped.
        ''' </summary>
        Public Property PriceViewID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtxPriceView.PriceViewIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtxPriceView.PriceViewIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull cell makes the Decimal CType throw. The Catch turns that into
        ''' StrongTypingException naming the column, with the cast failure as the inner exception.
        ''' </summary>
        Public Property PrivilegeID() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PrivilegeIDColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PrivilegeID' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtxPriceView.PrivilegeIDColumn) = value
            End Set
        End Property

        Public Function IsPrivilegeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PrivilegeIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which is accepted because AllowDBNull stays at its default for this
        ''' column. Afterwards IsPrivilegeIDNull returns True.
        ''' </summary>
        Public Sub SetPrivilegeIDNull()
            Me(Me.m_dtxPriceView.PrivilegeIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Worked case: on a new row IsPriceViewCostNull returns True and this getter throws
        ''' StrongTypingException. After PriceViewCost = True, the getter returns True.
        ''' PriceViewAverage, PriceViewSale, PriceViewSale1 and PriceViewSale2 below follow the same
        ''' pattern.
        ''' </summary>
        Public Property PriceViewCost() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PriceViewCostColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceViewCost' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewCostColumn) = value
            End Set
        End Property

        Public Function IsPriceViewCostNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewCostColumn)
        End Function

        Public Sub SetPriceViewCostNull()
            Me(Me.m_dtxPriceView.PriceViewCostColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property PriceViewAverage() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PriceViewAverageColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceViewAverage' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewAverageColumn) = value
            End Set
        End Property

        Public Function IsPriceViewAverageNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewAverageColumn)
        End Function

        Public Sub SetPriceViewAverageNull()
            Me(Me.m_dtxPriceView.PriceViewAverageColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Reads and writes the base sale flag. A DBNull cell throws on read until a Boolean is
        ''' assigned.
        ''' </summary>
        Public Property PriceViewSale() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSaleColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceViewSale' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSaleColumn) = value
            End Set
        End Property

        Public Function IsPriceViewSaleNull() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSaleColumn)
        End Function

        Public Sub SetPriceViewSaleNull()
            Me(Me.m_dtxPriceView.PriceViewSaleColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same DBNull rule: check IsPriceViewSale1Null before reading to avoid
        ''' StrongTypingException.
        ''' </summary>
        Public Property PriceViewSale1() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSale1Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceViewSale1' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSale1Column) = value
            End Set
        End Property

        Public Function IsPriceViewSale1Null() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSale1Column)
        End Function

        Public Sub SetPriceViewSale1Null()
            Me(Me.m_dtxPriceView.PriceViewSale1Column) = Global.System.Convert.DBNull
        End Sub

        Public Property PriceViewSale2() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtxPriceView.PriceViewSale2Column), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PriceViewSale2' in table 'xPriceView' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtxPriceView.PriceViewSale2Column) = value
            End Set
        End Property

        ''' <summary>
        ''' Test this before reading PriceViewSale2, whose getter throws on a DBNull cell.
        ''' </summary>
        Public Function IsPriceViewSale2Null() As Boolean
            Return Me.IsNull(Me.m_dtxPriceView.PriceViewSale2Column)
        End Function

        ''' <summary>
        ''' Reverts the cell to DBNull. Later reads of PriceViewSale2 throw until a Boolean is
        ''' stored again.
        ''' </summary>
        Public Sub SetPriceViewSale2Null()
            Me(Me.m_dtxPriceView.PriceViewSale2Column) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class
