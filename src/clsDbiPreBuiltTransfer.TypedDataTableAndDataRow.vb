' Gives the iPreBuiltTransfer table a typed in-memory form: a table class that builds three
' required columns (two Long IDs and an Integer quantity), and a row class whose properties read
' and write those columns. The row class reaches the columns through column references that the
' table keeps. Those references are set either by InitClass when the table is constructed or by
' InitVars after cloning, and the row properties need them to be set. New rows come from
' NewRowFromBuilder, so each row can cast its Table to the typed class. A small event-argument
' class pairs a row with the DataRowAction applied to it.
Partial Friend NotInheritable Class clsDbiPreBuiltTransfer

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtiPreBuiltTransfer
        Inherits Global.System.Data.TypedTableBase(Of clsDriPreBuiltTransfer)

        ''' <summary>
        ''' These column references spare the row properties a name lookup. They stay Nothing until
        ''' InitClass or InitVars runs.
        ''' </summary>
        Private m_dcPreBuiltTransferID As Global.System.Data.DataColumn
        Private m_dcItemID As Global.System.Data.DataColumn
        Private m_dcPreBuiltQuantity As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "iPreBuiltTransfer"
            ' InitClass runs between BeginInit and EndInit, the table's ISupportInitialize
            ' bracket, so all three columns are added within one initialisation.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies naming and capacity settings from an existing table but builds no columns, so the
        ''' column fields stay Nothing until InitVars is called. The source table must belong to a
        ''' DataSet, because its DataSet properties are read unconditionally.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are copied only where the source overrides
            ' its DataSet's value. Otherwise this table goes on inheriting them from whichever
            ' DataSet it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied without comparison.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Public ReadOnly Property PreBuiltTransferIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPreBuiltTransferID
            End Get
        End Property

        Public ReadOnly Property ItemIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcItemID
            End Get
        End Property

        Public ReadOnly Property PreBuiltQuantityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcPreBuiltQuantity
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone builds the new table through CreateInstance, which is why the cast to
            ' the typed class succeeds.
            Dim cln As clsDtiPreBuiltTransfer = CType(MyBase.Clone, clsDtiPreBuiltTransfer)
            ' Points the clone's fields at its own columns by name. Without this, row properties
            ' on the clone would index columns of another table.
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Makes the base Clone produce this typed class rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiPreBuiltTransfer
        End Function

        ''' <summary>
        ''' Binds each field by column name. A name that is not present leaves its field Nothing,
        ''' and the matching row property then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcPreBuiltTransferID = MyBase.Columns("PreBuiltTransferID")
            Me.m_dcItemID = MyBase.Columns("ItemID")
            Me.m_dcPreBuiltQuantity = MyBase.Columns("PreBuiltQuantity")
        End Sub

        Private Sub InitClass()
            Me.m_dcPreBuiltTransferID = New Global.System.Data.DataColumn("PreBuiltTransferID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            ' All three columns reject DBNull, so a row cannot join the table until each of them
            ' has a value.
            Me.m_dcPreBuiltTransferID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPreBuiltTransferID)

            Me.m_dcItemID = New Global.System.Data.DataColumn("ItemID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcItemID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcItemID)

            Me.m_dcPreBuiltQuantity = New Global.System.Data.DataColumn("PreBuiltQuantity", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcPreBuiltQuantity.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcPreBuiltQuantity)
        End Sub

        ''' <summary>
        ''' Every row this table creates is a clsDriPreBuiltTransfer, which is what makes the cast
        ''' in the row constructor hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriPreBuiltTransfer(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriPreBuiltTransfer)
        End Function

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriPreBuiltTransfer
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table, cached once, whose column fields the properties below index.
        ''' </summary>
        Private m_dtiPreBuiltTransfer As clsDtiPreBuiltTransfer

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiPreBuiltTransfer = CType(Me.Table, clsDtiPreBuiltTransfer)
        End Sub

        ''' <summary>
        ''' The getter casts straight to Long with no DBNull guard, relying on the column's
        ''' AllowDBNull = False.
        ''' </summary>
        Public Property PreBuiltTransferID() As Long
            Get
                Return CType(Me(Me.m_dtiPreBuiltTransfer.PreBuiltTransferIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPreBuiltTransfer.PreBuiltTransferIDColumn) = value
            End Set
        End Property

        Public Property ItemID() As Long
            Get
                Return CType(Me(Me.m_dtiPreBuiltTransfer.ItemIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiPreBuiltTransfer.ItemIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Held as Integer, matching the column type set in InitClass, unlike the two Long ID
        ''' columns.
        ''' </summary>
        Public Property PreBuiltQuantity() As Integer
            Get
                Return CType(Me(Me.m_dtiPreBuiltTransfer.PreBuiltQuantityColumn), Integer)
            End Get
            Set(value As Integer)
                Me(Me.m_dtiPreBuiltTransfer.PreBuiltQuantityColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiPreBuiltTransferRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriPreBuiltTransfer
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores the row and the action unchanged. The properties below only return them.
        ''' </summary>
        Public Sub New(ByVal row As clsDriPreBuiltTransfer, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriPreBuiltTransfer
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
