' Defines a typed in-memory table for picking list lines with four required columns (three Long,
' one Integer) and one nullable note, a row type exposing each column as a property, and a data
' set carrying a single such table. The table builds its columns in its constructor and caches
' them in fields. Each row keeps a reference to its table and reaches its values through those
' cached columns. InitVars runs after cloning and after a removal from the data set's tables or
' relations, and looks the table and columns up again by name so the cached references match the
' current object. Only the note property turns a DBNull read into StrongTypingException.
Partial Friend NotInheritable Class clsDbiPickingList

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiPickingList
        Inherits Global.System.Data.TypedTableBase(Of clsDriPickingList)

        ''' <summary>
        ''' Every row property indexes with these fields, so InitClass or InitVars must have bound
        ''' them before any row is read.
        ''' </summary>
        Private m_dcPickingListID As Global.System.Data.DataColumn
        Private m_dcPickingSlipID As Global.System.Data.DataColumn
        Private m_dcPickingListQty As Global.System.Data.DataColumn
        Private m_dcPickingListNote As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set first; the BeginInit/EndInit pair wraps column creation as a single
        ''' initialization.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iPickingList"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Returns the cached column, which is Nothing if the last InitVars did not find a column
        ''' with this name.
        ''' </summary>
        Public ReadOnly Property PickingListIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingListID
            End Get
        End Property

        Public ReadOnly Property PickingSlipIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipID
            End Get
        End Property

        Public ReadOnly Property PickingListQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingListQty
            End Get
        End Property

        Public ReadOnly Property PickingListNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingListNote
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        ''' <summary>
        ''' The base clone builds its copy through CreateInstance and copies the schema; InitVars
        ''' then rebinds the copy's fields to the columns it contains.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiPickingList = CType(MyBase.Clone, clsDtiPickingList)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Makes the base class produce this typed table when it needs a new instance, so the cast
        ''' in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiPickingList
        End Function

        ''' <summary>
        ''' Lookups use the exact column name and yield Nothing when a column is missing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPickingListID = MyBase.Columns("PickingListID")
            Me.m_dcPickingSlipID = MyBase.Columns("PickingSlipID")
            Me.m_dcPickingListQty = MyBase.Columns("PickingListQty")
            Me.m_dcPickingListNote = MyBase.Columns("PickingListNote")
            Me.m_dcItemID = MyBase.Columns("ItemID")
        End Sub

        Private Sub InitClass()
            ' Four columns reject DBNull, so PickingListID, PickingSlipID, PickingListQty and
            ' ItemID must all be set before a row can be added; only PickingListNote may stay
            ' null.
            Me.m_dcPickingListID = New Global.System.Data.DataColumn("PickingListID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingListID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingListID)

            Me.m_dcPickingSlipID = New Global.System.Data.DataColumn("PickingSlipID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipID)

            ' The quantity is an Integer column while the three IDs are Long.
            Me.m_dcPickingListQty = New Global.System.Data.DataColumn("PickingListQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingListQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingListQty)

            Me.m_dcPickingListNote = New Global.System.Data.DataColumn("PickingListNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPickingListNote)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)
        End Sub

        ''' <summary>
        ''' Every row the table creates comes through here, which makes it a clsDriPickingList.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriPickingList(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriPickingList)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriPickingList
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Set once from Me.Table in the constructor; all properties use it to locate their
        ''' columns.
        ''' </summary>
        Private m_dtiPickingList As clsDtiPickingList

        ''' <summary>
        ''' The table's NewRowFromBuilder passes its builder, so Me.Table is a clsDtiPickingList and
        ''' the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPickingList = CType(Me.Table, clsDtiPickingList)
        End Sub

        ''' <summary>
        ''' Required columns are read with a bare CType; a DBNull here, as in a new row not yet
        ''' filled, throws InvalidCastException rather than StrongTypingException.
        ''' </summary>
        Public Property PickingListID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingList.PickingListIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingList.PickingListIDColumn) = value
            End Set
        End Property

        Public Property PickingSlipID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingList.PickingSlipIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingList.PickingSlipIDColumn) = value
            End Set
        End Property

        Public Property PickingListQty() As Integer
            Get
                Return CType(Me(Me.m_dtiPickingList.PickingListQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiPickingList.PickingListQtyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The note column allows DBNull, so the failed cast is rethrown as StrongTypingException
        ''' naming the column and the table.
        ''' </summary>
        Public Property PickingListNote() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPickingList.PickingListNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PickingListNote' in table 'iPickingList' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPickingList.PickingListNoteColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingList.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingList.ItemIDColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiPickingList
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Refers to the data set's single table; InitVars refreshes it.
    ''' </summary>
    Private dtiPickingList As clsDbiPickingList.clsDtiPickingList

    ''' <summary>
    ''' SchemaChanged is hooked only after InitClass has added the table, still inside the
    ''' BeginInit/EndInit bracket.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' The same delegate is attached to both the tables and the relations collections.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The designer attributes serialize the table's content and hide the property from browsing.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iPickingList() As clsDbiPickingList.clsDtiPickingList
        Get
            Return Me.dtiPickingList
        End Get
    End Property

    ''' <summary>
    ''' After the base copy, InitVars binds the clone's field and columns to the clone's own table
    ''' rather than leaving them unset.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiPickingList = CType(MyBase.Clone, clsDsiPickingList)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' The Tables lookup by name returns Nothing if the table is gone, and the check avoids
        ' calling InitVars on Nothing.
        Me.dtiPickingList = CType(MyBase.Tables("iPickingList"), clsDbiPickingList.clsDtiPickingList)
        If (Not (Me.dtiPickingList) Is Nothing) Then
            Me.dtiPickingList.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Sets the data set and XML naming, turns constraint enforcement on, and creates and registers
    ''' the one table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iPickingList"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iPickingList.xsd"
        Me.EnforceConstraints = True
        Me.dtiPickingList = New clsDbiPickingList.clsDtiPickingList
        MyBase.Tables.Add(Me.dtiPickingList)
    End Sub

    ''' <summary>
    ''' Additions do nothing here; only a removal can make the cached table field stale, so only a
    ''' removal rebinds it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
