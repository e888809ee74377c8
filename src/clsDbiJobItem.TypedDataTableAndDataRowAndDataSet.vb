' Strongly typed table, row and DataSet for job item rows: a Long key, the job and item it links,
' an Integer quantity and an optional serial. The table's InitClass creates the five columns and
' stores them in fields that the Column properties expose. Rows cache their table and read and
' write through those fields. The DataSet owns one "iJobItem" table. Both Clone overrides and the
' DataSet's removal handler call InitVars, which rebinds the cached references by name to the
' columns or table that now exist.
Partial Friend NotInheritable Class clsDbiJobItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiJobItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriJobItem)

        ''' <summary>
        ''' Bound in InitClass for a new table and by name in InitVars after Clone. Each row
        ''' property reaches its value through one of these fields.
        ''' </summary>
        Private m_dcJobItemID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcJobItemQty As Global.System.Data.DataColumn
        Private m_dcJobItemSerial As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iJobItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property JobItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobItemID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property JobItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobItemQty
            End Get
        End Property

        Public ReadOnly Property JobItemSerialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobItemSerial
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' Base Clone builds the copy through CreateInstance, so the cast to clsDtiJobItem
            ' holds. InitVars then binds the column fields to the clone's columns by name.
            Dim cln As clsDtiJobItem = CType(MyBase.Clone, clsDtiJobItem)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiJobItem
        End Function

        Friend Sub InitVars()
            ' A name lookup returns Nothing for an absent column, which leaves that field and its
            ' Column property Nothing.
            Me.m_dcJobItemID = MyBase.Columns("JobItemID")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcJobItemQty = MyBase.Columns("JobItemQty")
            Me.m_dcJobItemSerial = MyBase.Columns("JobItemSerial")
        End Sub

        Private Sub InitClass()
            ' JobItemID, JobID, ItemID and JobItemQty are all non-nullable, so their row getters
            ' cast without a DBNull guard. JobItemQty is Integer, so it cannot hold a value above
            ' Integer.MaxValue.
            Me.m_dcJobItemID = New Global.System.Data.DataColumn("JobItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJobItemID)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJobID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcJobItemQty = New Global.System.Data.DataColumn("JobItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobItemQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcJobItemQty)

            ' JobItemSerial is the only nullable column. A row holding DBNull here makes the
            ' serial getter throw.
            Me.m_dcJobItemSerial = New Global.System.Data.DataColumn("JobItemSerial", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobItemSerial)
        End Sub

        ''' <summary>
        ''' The table calls this for every row it creates, which guarantees that the cast in
        ''' clsDriJobItem's constructor succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriJobItem(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriJobItem)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriJobItem
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Cached owning table. Properties use it to fetch column objects instead of looking them
        ''' up by name on each access.
        ''' </summary>
        Private m_dtiJobItem As clsDtiJobItem

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiJobItem = CType(Me.Table, clsDtiJobItem)
        End Sub

        Public Property JobItemID() As Long
            Get
                ' No Try around this cast because the column is non-nullable. A DBNull here would
                ' appear as a bare InvalidCastException.
                Return CType(Me(Me.m_dtiJobItem.JobItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiJobItem.JobItemIDColumn) = value
            End Set
        End Property

        Public Property JobID() As Long
            Get
                Return CType(Me(Me.m_dtiJobItem.JobIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiJobItem.JobIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiJobItem.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiJobItem.ItemIDColumn) = value
            End Set
        End Property

        Public Property JobItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtiJobItem.JobItemQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiJobItem.JobItemQtyColumn) = value
            End Set
        End Property

        Public Property JobItemSerial() As String
            Get
                Try
                    ' DBNull cannot be cast to String, so the exception is rethrown as
                    ' StrongTypingException. Check IsNull(JobItemSerialColumn) before reading a
                    ' row that may have no serial.
                    Return CType(Me(Me.m_dtiJobItem.JobItemSerialColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobItemSerial' in table 'iJobItem' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiJobItem.JobItemSerialColumn) = value
            End Set
        End Property

    End Class

    ''' <summary>
    '''Represents a strongly typed in-memory cache of data.
    '''</summary>
    ' Nested rather than top-level: clsDbiJobItem.5 names it clsDbiJobItem.clsDsiJobItem.
    Friend Class clsDsiJobItem
        Inherits Global.System.Data.DataSet

        ''' <summary>
        ''' The DataSet's single table, kept in step with Tables("iJobItem") by InitVars.
        ''' </summary>
        Private dtiJobItem As clsDtiJobItem

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Sub New()
            MyBase.New()
            Me.BeginInit()
            Me.InitClass()
            ' Removing a table or relation triggers SchemaChanged, which re-reads the table field.
            ' After iJobItem is removed, the iJobItem property returns Nothing.
            Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
            AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
            Me.EndInit()
        End Sub

        <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
         Global.System.ComponentModel.Browsable(False)> _
        Public ReadOnly Property iJobItem() As clsDtiJobItem
            Get
                Return Me.dtiJobItem
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Overrides Function Clone() As Global.System.Data.DataSet
            ' DataSet.Clone creates an instance of the runtime type, so this cast holds. InitVars
            ' then rebinds the table field and the table's column fields.
            Dim cln As clsDsiJobItem = CType(MyBase.Clone, clsDsiJobItem)
            cln.InitVars()
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Friend Sub InitVars()
            Me.dtiJobItem = CType(MyBase.Tables("iJobItem"), clsDtiJobItem)
            ' Guarded because a removed or renamed table leaves the lookup Nothing.
            If (Not (Me.dtiJobItem) Is Nothing) Then
                Me.dtiJobItem.InitVars()
            End If
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitClass()
            Me.DataSetName = "iJobItem"
            ' Prefix and Namespace are set before the table is added. The table sets no namespace
            ' of its own, so it takes the DataSet's.
            Me.Prefix = ""
            Me.Namespace = "http://tempuri.org/iJobItem.xsd"
            Me.EnforceConstraints = True
            Me.dtiJobItem = New clsDtiJobItem
            MyBase.Tables.Add(Me.dtiJobItem)
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
            ' Only removals can leave the field stale; additions are ignored.
            If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
                Me.InitVars()
            End If
        End Sub

    End Class

End Class
