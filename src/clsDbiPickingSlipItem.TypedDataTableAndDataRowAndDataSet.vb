' Defines a typed in-memory table for the items on a picking slip, with required Long ID, slip and
' item columns, a required Integer quantity and a nullable note. It also defines a row type with
' one property per column and a data set that carries a single such table. The table builds its
' columns in its constructor and caches them in fields. Each row holds its table and reaches every
' value through those fields. InitVars, run after cloning and after removals from the data set's
' tables or relations, finds the table and columns again by name so the cached references stay
' current.
Partial Friend NotInheritable Class clsDbiPickingSlipItem

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiPickingSlipItem
        Inherits Global.System.Data.TypedTableBase(Of clsDriPickingSlipItem)

        ''' <summary>
        ''' Row properties index with these cached columns, so InitClass or InitVars must have bound
        ''' them first.
        ''' </summary>
        Private m_dcPickingSlipItemID As Global.System.Data.DataColumn
        Private m_dcPickingSlipID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcPickingSlipItemNote As Global.System.Data.DataColumn
        Private m_dcPickingSlipItemQty As Global.System.Data.DataColumn

        ''' <summary>
        ''' The table name is assigned first, and column creation runs between BeginInit and
        ''' EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iPickingSlipItem"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Returns the cached column, or Nothing if InitVars found no column of this name.
        ''' </summary>
        Public ReadOnly Property PickingSlipItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipItemID
            End Get
        End Property

        Public ReadOnly Property PickingSlipIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property PickingSlipItemNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipItemNote
            End Get
        End Property

        Public ReadOnly Property PickingSlipItemQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPickingSlipItemQty
            End Get
        End Property

        ''' <summary>
        ''' MyBase.Clone copies the schema into a new instance from CreateInstance; InitVars rebinds
        ''' the copy's fields to its own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiPickingSlipItem = CType(MyBase.Clone, clsDtiPickingSlipItem)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base class construct this typed table, so Clone's cast to clsDtiPickingSlipItem
        ''' succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiPickingSlipItem
        End Function

        ''' <summary>
        ''' Name lookups return Nothing for any column that is absent.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPickingSlipItemID = MyBase.Columns("PickingSlipItemID")
            Me.m_dcPickingSlipID = MyBase.Columns("PickingSlipID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcPickingSlipItemNote = MyBase.Columns("PickingSlipItemNote")
            Me.m_dcPickingSlipItemQty = MyBase.Columns("PickingSlipItemQty")
        End Sub

        Private Sub InitClass()
            ' Only PickingSlipItemNote accepts DBNull; the item ID, slip ID, item and quantity
            ' columns must all be set before a row can be added.
            Me.m_dcPickingSlipItemID = New Global.System.Data.DataColumn("PickingSlipItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipItemID)

            Me.m_dcPickingSlipID = New Global.System.Data.DataColumn("PickingSlipID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcPickingSlipItemNote = New Global.System.Data.DataColumn("PickingSlipItemNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcPickingSlipItemNote)

            ' The quantity column is Integer while every ID column is Long.
            Me.m_dcPickingSlipItemQty = New Global.System.Data.DataColumn("PickingSlipItemQty", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPickingSlipItemQty.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPickingSlipItemQty)
        End Sub

        ''' <summary>
        ''' The base class creates every row through here, so each is a clsDriPickingSlipItem.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriPickingSlipItem(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table produces.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriPickingSlipItem)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriPickingSlipItem
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cast once in the constructor and used by every property to find its
        ''' column.
        ''' </summary>
        Private m_dtiPickingSlipItem As clsDtiPickingSlipItem

        ''' <summary>
        ''' The table's NewRowFromBuilder supplies the builder, so Me.Table is a
        ''' clsDtiPickingSlipItem and the cast succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPickingSlipItem = CType(Me.Table, clsDtiPickingSlipItem)
        End Sub

        ''' <summary>
        ''' The required columns are cast without a Try; reading one while it is still DBNull throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property PickingSlipItemID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingSlipItem.PickingSlipItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingSlipItem.PickingSlipItemIDColumn) = value
            End Set
        End Property

        Public Property PickingSlipID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingSlipItem.PickingSlipIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingSlipItem.PickingSlipIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiPickingSlipItem.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPickingSlipItem.ItemIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The note is the only nullable column, so only this getter turns the cast failure into
        ''' StrongTypingException naming the column and table.
        ''' </summary>
        Public Property PickingSlipItemNote() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiPickingSlipItem.PickingSlipItemNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PickingSlipItemNote' in table 'iPickingSlipItem' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtiPickingSlipItem.PickingSlipItemNoteColumn) = value
            End Set
        End Property

        Public Property PickingSlipItemQty() As Integer
            Get
                Return CType(Me(Me.m_dtiPickingSlipItem.PickingSlipItemQtyColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiPickingSlipItem.PickingSlipItemQtyColumn) = value
            End Set
        End Property

    End Class

End Class

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiPickingSlipItem
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The single table of this data set; InitVars reassigns it from the Tables collection.
    ''' </summary>
    Private dtiPickingSlipItem As clsDbiPickingSlipItem.clsDtiPickingSlipItem

    ''' <summary>
    ''' SchemaChanged is attached after InitClass has added the table, all within the
    ''' BeginInit/EndInit bracket.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        ' The same delegate listens to both the tables and the relations collections.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' The designer persists the table's contents, and the property is hidden from property grids.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iPickingSlipItem() As clsDbiPickingSlipItem.clsDtiPickingSlipItem
        Get
            Return Me.dtiPickingSlipItem
        End Get
    End Property

    ''' <summary>
    ''' After the base copy, InitVars binds the clone's field and columns to the table inside the
    ''' clone.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiPickingSlipItem = CType(MyBase.Clone, clsDsiPickingSlipItem)
        cln.InitVars()
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Sub InitVars()
        ' Returns Nothing once the table has been removed, so the check guards the call that
        ' rebinds the columns.
        Me.dtiPickingSlipItem = CType(MyBase.Tables("iPickingSlipItem"), clsDbiPickingSlipItem.clsDtiPickingSlipItem)
        If (Not (Me.dtiPickingSlipItem) Is Nothing) Then
            Me.dtiPickingSlipItem.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Sets the data set name, empty prefix, XML namespace and constraint enforcement, then creates
    ''' and registers the single table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iPickingSlipItem"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iPickingSlipItem.xsd"
        Me.EnforceConstraints = True
        Me.dtiPickingSlipItem = New clsDbiPickingSlipItem.clsDtiPickingSlipItem
        MyBase.Tables.Add(Me.dtiPickingSlipItem)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only a removal can leave the cached table reference pointing outside the set, so
        ' additions and refreshes are ignored.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

End Class
