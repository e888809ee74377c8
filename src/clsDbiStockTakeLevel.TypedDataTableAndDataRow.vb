' Describes the in-memory shape of stock-take level records: a typed DataTable with five columns
' and the constructor of its typed row. The table creates every new row through NewRowFromBuilder,
' so each row it holds is a clsDriStockTakeLevel, and each row keeps a reference to its owning
' table so it can reach the column objects. The column fields are filled by InitClass for a new
' table, or by InitVars when the columns already exist. They must be set before the Column
' properties or the rows are used. Base row events are raised again as typed events that carry the
' typed row.
Partial Friend NotInheritable Class clsDbiStockTakeLevel

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiStockTakeLevel
        Inherits Global.System.Data.TypedTableBase(Of clsDriStockTakeLevel)

        ''' <summary>
        ''' InitClass creates these five columns; InitVars finds them by name. The Column properties
        ''' below hand them out unchanged, so they are Nothing until one of those two methods has
        ''' run.
        ''' </summary>
        Private m_dcStockTakeLevelID As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcStockTakeLevelPrevious As Global.System.Data.DataColumn
        Private m_dcStockTakeLevelCurrent As Global.System.Data.DataColumn
        Private m_dcStockTakeLevelDateStamp As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table is named "iStockTakeLevel" and its columns are built inside BeginInit/EndInit,
        ''' so the table is fully shaped before it is first used.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iStockTakeLevel"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from the given table, not its columns or rows. Case
        ''' sensitivity, locale and namespace are taken only when they differ from the owning
        ''' DataSet's, so otherwise the values inherited from the DataSet stay in effect. The given
        ''' table must belong to a DataSet, because table.DataSet is dereferenced for each
        ''' comparison.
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
        ''' The base constructor restores the columns from the serialized data, so InitVars can then
        ''' bind the fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property StockTakeLevelIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStockTakeLevelID
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property StockTakeLevelPreviousColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStockTakeLevelPrevious
            End Get
        End Property

        Public ReadOnly Property StockTakeLevelCurrentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStockTakeLevelCurrent
            End Get
        End Property

        Public ReadOnly Property StockTakeLevelDateStampColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcStockTakeLevelDateStamp
            End Get
        End Property

        ''' <summary>
        ''' Returns Rows.Count, which also counts rows marked Deleted that have not yet been
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count-1 throws from Rows. The cast holds because NewRowFromBuilder
        ''' makes every row of this table a clsDriStockTakeLevel.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriStockTakeLevel
            Get
                Return CType(Me.Rows(index), clsDriStockTakeLevel)
            End Get
        End Property

        Public Event iStockTakeLevelRowChanging As iStockTakeLevelRowChangeEventHandler

        Public Event iStockTakeLevelRowChanged As iStockTakeLevelRowChangeEventHandler

        Public Event iStockTakeLevelRowDeleting As iStockTakeLevelRowChangeEventHandler

        Public Event iStockTakeLevelRowDeleted As iStockTakeLevelRowChangeEventHandler

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone rebuilds the columns in the instance that CreateInstance returns, so
            ' the clone's fields are rebound to its own columns here. Without this they would
            ' still point at this table's columns.
            Dim cln As clsDtiStockTakeLevel = CType(MyBase.Clone, clsDtiStockTakeLevel)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiStockTakeLevel
        End Function

        ''' <summary>
        ''' Finds each column by name in the existing Columns. A name that is not present leaves its
        ''' field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcStockTakeLevelID = MyBase.Columns("StockTakeLevelID")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcStockTakeLevelPrevious = MyBase.Columns("StockTakeLevelPrevious")
            Me.m_dcStockTakeLevelCurrent = MyBase.Columns("StockTakeLevelCurrent")
            Me.m_dcStockTakeLevelDateStamp = MyBase.Columns("StockTakeLevelDateStamp")
        End Sub

        Private Sub InitClass()
            ' Only StockTakeLevelID rejects DBNull. InventoryID, both level columns and the date
            ' stamp accept null.
            Me.m_dcStockTakeLevelID = New Global.System.Data.DataColumn("StockTakeLevelID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcStockTakeLevelID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcStockTakeLevelID)

            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)

            Me.m_dcStockTakeLevelPrevious = New Global.System.Data.DataColumn("StockTakeLevelPrevious", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcStockTakeLevelPrevious)

            Me.m_dcStockTakeLevelCurrent = New Global.System.Data.DataColumn("StockTakeLevelCurrent", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcStockTakeLevelCurrent)

            Me.m_dcStockTakeLevelDateStamp = New Global.System.Data.DataColumn("StockTakeLevelDateStamp", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcStockTakeLevelDateStamp)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriStockTakeLevel(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriStockTakeLevel)
        End Function

        ''' <summary>
        ''' The base handler runs first, and then the typed event is raised with the row cast to the
        ''' typed row.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iStockTakeLevelRowChanged(Me, New clsDtiStockTakeLevelRowChangeEventArgs(CType(e.Row, clsDriStockTakeLevel), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iStockTakeLevelRowChanging(Me, New clsDtiStockTakeLevelRowChangeEventArgs(CType(e.Row, clsDriStockTakeLevel), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iStockTakeLevelRowDeleted(Me, New clsDtiStockTakeLevelRowChangeEventArgs(CType(e.Row, clsDriStockTakeLevel), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iStockTakeLevelRowDeleting(Me, New clsDtiStockTakeLevelRowChangeEventArgs(CType(e.Row, clsDriStockTakeLevel), e.Action))
        End Sub

        Public Delegate Sub iStockTakeLevelRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiStockTakeLevelRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriStockTakeLevel

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' Keeps the owning table cast to the typed table, so a row can reach its column
            ' objects. The cast fails for a row built for any other table type.
            Me.m_dtiStockTakeLevel = CType(Me.Table, clsDtiStockTakeLevel)
        End Sub

    End Class

End Class
