' Defines a typed ADO.NET table for iTempSynch rows and ties the row class to it. The default
' constructor builds ten fixed columns through InitClass and keeps a field for each one. The
' Column properties hand those fields out, and rows use them to read their values. InitVars
' fetches the fields again by column name whenever columns arrive some other way, such as cloning
' or deserialization. Rows are created through NewRowFromBuilder, so every row in the table is a
' clsDriTempSynch. Each standard row event is followed by a matching typed event that carries that
' row.
Partial Friend NotInheritable Class clsDbiTempSynch

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTempSynch
        Inherits Global.System.Data.TypedTableBase(Of clsDriTempSynch)

        ''' <summary>
        ''' Cached column references; they match the Columns collection only while InitClass or
        ''' InitVars has run since the last change to the columns.
        ''' </summary>
        Private m_dcTempSynchID As Global.System.Data.DataColumn
        Private m_dcTaskItemID As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveQuantity As Global.System.Data.DataColumn
        Private m_dcInventoryRemoveJobNo As Global.System.Data.DataColumn
        Private m_dcSerialNumber As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcTempSynchMachine As Global.System.Data.DataColumn

        ''' <summary>
        ''' This is the only constructor that creates the schema; BeginInit and EndInit bracket
        ''' column creation so the columns are added during initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iTempSynch"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a schema-only source and adds no columns.
        ''' CaseSensitive, Locale and Namespace are set only when they differ from the source's
        ''' DataSet, so matching values stay inherited from whatever DataSet this table joins. The
        ''' source must belong to a DataSet, because table.DataSet is read without a check. The
        ''' column fields stay Nothing until columns are added later and InitVars runs.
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
        ''' The base deserialization restores the columns, so only the cached fields need rebinding
        ''' by name; InitClass is not run here.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property TempSynchIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempSynchID
            End Get
        End Property

        Public ReadOnly Property TaskItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTaskItemID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveQuantity
            End Get
        End Property

        Public ReadOnly Property InventoryRemoveJobNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryRemoveJobNo
            End Get
        End Property

        Public ReadOnly Property SerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialNumber
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property TempSynchMachineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTempSynchMachine
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, which includes rows marked Deleted until their changes are
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 fails inside Rows before the cast is reached.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTempSynch
            Get
                Return CType(Me.Rows(index), clsDriTempSynch)
            End Get
        End Property

        Public Event iTempSynchRowChanging As iTempSynchRowChangeEventHandler

        Public Event iTempSynchRowChanged As iTempSynchRowChangeEventHandler

        Public Event iTempSynchRowDeleting As iTempSynchRowChangeEventHandler

        Public Event iTempSynchRowDeleted As iTempSynchRowChangeEventHandler

        ''' <summary>
        ''' After the base copy, InitVars reads the column fields by name from the clone's own
        ''' Columns, so the clone's typed accessors use the clone's columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTempSynch = CType(MyBase.Clone, clsDtiTempSynch)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it needs a fresh table of this type, for example while
        ''' cloning, so such copies also produce typed rows.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTempSynch
        End Function

        ''' <summary>
        ''' Each lookup is by exact name. A name that is not present leaves its field Nothing, and
        ''' the matching Column property then returns Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTempSynchID = MyBase.Columns("TempSynchID")
            Me.m_dcTaskItemID = MyBase.Columns("TaskItemID")
            Me.m_dcInventoryRemoveID = MyBase.Columns("InventoryRemoveID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcInventoryRemoveQuantity = MyBase.Columns("InventoryRemoveQuantity")
            Me.m_dcInventoryRemoveJobNo = MyBase.Columns("InventoryRemoveJobNo")
            Me.m_dcSerialNumber = MyBase.Columns("SerialNumber")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcTempSynchMachine = MyBase.Columns("TempSynchMachine")
        End Sub

        ''' <summary>
        ''' Columns are created in a fixed order; TempSynchID is a Guid that may not be DBNull, and
        ''' the others allow nulls. A name changed here must also be changed in InitVars, or that
        ''' field is lost after cloning or deserialization.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTempSynchID = New Global.System.Data.DataColumn("TempSynchID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTempSynchID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTempSynchID)

            Me.m_dcTaskItemID = New Global.System.Data.DataColumn("TaskItemID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTaskItemID)

            Me.m_dcInventoryRemoveID = New Global.System.Data.DataColumn("InventoryRemoveID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveID)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)

            Me.m_dcInventoryRemoveQuantity = New Global.System.Data.DataColumn("InventoryRemoveQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveQuantity)

            Me.m_dcInventoryRemoveJobNo = New Global.System.Data.DataColumn("InventoryRemoveJobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryRemoveJobNo)

            Me.m_dcSerialNumber = New Global.System.Data.DataColumn("SerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialNumber)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)

            Me.m_dcTempSynchMachine = New Global.System.Data.DataColumn("TempSynchMachine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTempSynchMachine)
        End Sub

        ''' <summary>
        ''' Makes the table produce typed rows; the row constructor relies on the builder coming
        ''' from this table.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTempSynch(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTempSynch)
        End Function

        ''' <summary>
        ''' The base handler runs first, so ordinary RowChanged subscribers see the change before
        ''' the typed event fires. The cast cannot fail, because NewRowFromBuilder makes every row
        ''' of the typed class.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iTempSynchRowChanged(Me, New clsDtiTempSynchRowChangeEventArgs(CType(e.Row, clsDriTempSynch), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the change is applied; the typed event follows the base RowChanging
        ''' notification.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTempSynchRowChanging(Me, New clsDtiTempSynchRowChangeEventArgs(CType(e.Row, clsDriTempSynch), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTempSynchRowDeleted(Me, New clsDtiTempSynchRowChangeEventArgs(CType(e.Row, clsDriTempSynch), e.Action))
        End Sub

        ''' <summary>
        ''' Same ordering as the other row events: the base deletion notice first, then the typed
        ''' one carrying the row being deleted.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTempSynchRowDeleting(Me, New clsDtiTempSynchRowChangeEventArgs(CType(e.Row, clsDriTempSynch), e.Action))
        End Sub

        Public Delegate Sub iTempSynchRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTempSynchRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDriTempSynch

        ''' <summary>
        ''' Caches the owning table, cast to its typed class, so the row's accessors can reach the
        ''' table's cached column fields.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTempSynch = CType(Me.Table, clsDtiTempSynch)
        End Sub

    End Class

End Class
