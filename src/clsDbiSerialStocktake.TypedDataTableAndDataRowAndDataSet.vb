' Declares the typed DataTable, DataRow and row-event arguments for the iSerialStocktake table,
' nested in clsDbiSerialStocktake, and beside them the typed DataSet clsDsiSerialStocktake that
' holds one such table. The table creates its eight columns in InitClass and keeps a field per
' column. InitVars finds those columns again by name whenever the table was produced by cloning or
' deserialization instead of the parameterless constructor. Each row reads and writes its values
' through the column fields of the table it was built in, and the table re-raises the base row
' events with typed arguments. The DataSet keeps its own reference to the table and refreshes it
' through InitVars after cloning, XML reading, deserialization and removal of a table.
Partial Friend NotInheritable Class clsDbiSerialStocktake

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiSerialStocktake
        Inherits Global.System.Data.TypedTableBase(Of clsDriSerialStocktake)

        ''' <summary>
        ''' The column references behind the typed row properties. InitClass sets them for a new
        ''' table, and InitVars looks them up by name otherwise. A field stays Nothing when no
        ''' column of that name exists.
        ''' </summary>
        Private m_dcSerialStocktakeID As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeCode As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeDate As Global.System.Data.DataColumn
        Private m_dcInventoryID As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeSerialNo As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeLength As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeMobile As Global.System.Data.DataColumn
        Private m_dcSerialStocktakeIsComplete As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds an empty table holding all eight columns. BeginInit and EndInit bracket the
        ''' column setup so the table is not treated as initialised halfway through.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iSerialStocktake"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a table read out of an XML schema, with no columns
        ''' or rows. clsDsiSerialStocktake then adds the columns through Merge and binds them with
        ''' InitVars. CaseSensitive, Locale and Namespace are copied only where they differ from the
        ''' source DataSet, so a value the source merely inherited is inherited again from the new
        ''' DataSet. The source table must belong to a DataSet, because table.DataSet is
        ''' dereferenced.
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
        ''' The base constructor restores the serialized columns and rows, so only the field
        ''' references still need binding to them.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property SerialStocktakeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeID
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeCode
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeDate
            End Get
        End Property

        Public ReadOnly Property InventoryIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcInventoryID
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeSerialNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeSerialNo
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeLengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeLength
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeMobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeMobile
            End Get
        End Property

        Public ReadOnly Property SerialStocktakeIsCompleteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcSerialStocktakeIsComplete
            End Get
        End Property

        ''' <summary>
        ''' DataRowCollection.Count, which also counts rows marked Deleted until AcceptChanges
        ''' removes them.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row of this table a
        ''' clsDriSerialStocktake. An index outside the rows throws from Rows(index).
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriSerialStocktake
            Get
                Return CType(Me.Rows(index), clsDriSerialStocktake)
            End Get
        End Property

        ''' <summary>
        ''' Raised by the On... overrides below after the base handlers have run, with the row cast
        ''' to the typed row and the base action passed on.
        ''' </summary>
        Public Event iSerialStocktakeRowChanging As iSerialStocktakeRowChangeEventHandler

        Public Event iSerialStocktakeRowChanged As iSerialStocktakeRowChangeEventHandler

        Public Event iSerialStocktakeRowDeleting As iSerialStocktakeRowChangeEventHandler

        Public Event iSerialStocktakeRowDeleted As iSerialStocktakeRowChangeEventHandler

        ''' <summary>
        ''' MyBase.Clone copies the schema into a fresh instance made by CreateInstance. Its fields
        ''' must then be bound to its own columns; otherwise they would still point at this table's
        ''' columns and its typed properties would address the wrong table.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiSerialStocktake = CType(MyBase.Clone, clsDtiSerialStocktake)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base class whenever it needs a new table of this type, as in Clone, so
        ''' copies remain clsDtiSerialStocktake.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiSerialStocktake
        End Function

        ''' <summary>
        ''' Binds by column name only. A renamed or missing column leaves its field Nothing, and the
        ''' matching row property then fails when it indexes the row with Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcSerialStocktakeID = MyBase.Columns("SerialStocktakeID")
            Me.m_dcSerialStocktakeCode = MyBase.Columns("SerialStocktakeCode")
            Me.m_dcSerialStocktakeDate = MyBase.Columns("SerialStocktakeDate")
            Me.m_dcInventoryID = MyBase.Columns("InventoryID")
            Me.m_dcSerialStocktakeSerialNo = MyBase.Columns("SerialStocktakeSerialNo")
            Me.m_dcSerialStocktakeLength = MyBase.Columns("SerialStocktakeLength")
            Me.m_dcSerialStocktakeMobile = MyBase.Columns("SerialStocktakeMobile")
            Me.m_dcSerialStocktakeIsComplete = MyBase.Columns("SerialStocktakeIsComplete")
        End Sub

        ''' <summary>
        ''' The order of Add sets the ordinals, 0 for SerialStocktakeID through 7 for
        ''' SerialStocktakeIsComplete. No primary key, unique constraint or default value is
        ''' defined. SerialStocktakeID alone rejects DBNull, so a new row needs a Guid in it before
        ''' Rows.Add accepts it.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcSerialStocktakeID = New Global.System.Data.DataColumn("SerialStocktakeID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcSerialStocktakeID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcSerialStocktakeID)

            Me.m_dcSerialStocktakeCode = New Global.System.Data.DataColumn("SerialStocktakeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeCode)

            Me.m_dcSerialStocktakeDate = New Global.System.Data.DataColumn("SerialStocktakeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeDate)

            Me.m_dcInventoryID = New Global.System.Data.DataColumn("InventoryID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcInventoryID)

            Me.m_dcSerialStocktakeSerialNo = New Global.System.Data.DataColumn("SerialStocktakeSerialNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeSerialNo)

            Me.m_dcSerialStocktakeLength = New Global.System.Data.DataColumn("SerialStocktakeLength", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeLength)

            Me.m_dcSerialStocktakeMobile = New Global.System.Data.DataColumn("SerialStocktakeMobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeMobile)

            Me.m_dcSerialStocktakeIsComplete = New Global.System.Data.DataColumn("SerialStocktakeIsComplete", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcSerialStocktakeIsComplete)
        End Sub

        ''' <summary>
        ''' Called for NewRow and for rows loaded by Fill or Merge. This is what makes every row
        ''' here a clsDriSerialStocktake, which the Item property, the row constructor and the event
        ''' casts rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriSerialStocktake(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type to use when it creates arrays of this table's rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriSerialStocktake)
        End Function

        ''' <summary>
        ''' The base call comes first, so untyped RowChanged handlers run before the typed
        ''' iSerialStocktakeRowChanged handlers; the other three overrides keep the same order.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iSerialStocktakeRowChanged(Me, New clsDtiSerialStocktakeRowChangeEventArgs(CType(e.Row, clsDriSerialStocktake), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iSerialStocktakeRowChanging(Me, New clsDtiSerialStocktakeRowChangeEventArgs(CType(e.Row, clsDriSerialStocktake), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iSerialStocktakeRowDeleted(Me, New clsDtiSerialStocktakeRowChangeEventArgs(CType(e.Row, clsDriSerialStocktake), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iSerialStocktakeRowDeleting(Me, New clsDtiSerialStocktakeRowChangeEventArgs(CType(e.Row, clsDriSerialStocktake), e.Action))
        End Sub

        ''' <summary>
        ''' The delegate type of this table's four events. clsDsiSerialStocktake declares a separate
        ''' delegate with the same signature, which is a distinct type.
        ''' </summary>
        Public Delegate Sub iSerialStocktakeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiSerialStocktakeRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriSerialStocktake
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning typed table, cached once at construction. Every property getter and setter
        ''' takes its column reference from it.
        ''' </summary>
        Private m_dtiSerialStocktake As clsDtiSerialStocktake

        ''' <summary>
        ''' Runs only through the table's NewRowFromBuilder, so Me.Table is always a
        ''' clsDtiSerialStocktake and the cast cannot fail here.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiSerialStocktake = CType(Me.Table, clsDtiSerialStocktake)
        End Sub

        ''' <summary>
        ''' The column rejects DBNull once the row has been added. On a detached new row the value
        ''' is still DBNull, and the cast to Guid throws InvalidCastException.
        ''' </summary>
        Public Property SerialStocktakeID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The remaining columns allow DBNull, and no Is...Null helpers exist. A getter on a DBNull
        ''' value throws InvalidCastException, so callers test IsNull with the column first; a
        ''' setter given Nothing stores DBNull.
        ''' </summary>
        Public Property SerialStocktakeCode() As String
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeCodeColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeCodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Holds a date and time. The discrepancy report compares it against whole-day bounds.
        ''' </summary>
        Public Property SerialStocktakeDate() As Date
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeDateColumn) = value
            End Set
        End Property

        Public Property InventoryID() As Long
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.InventoryIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtiSerialStocktake.InventoryIDColumn) = value
            End Set
        End Property

        Public Property SerialStocktakeSerialNo() As String
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeSerialNoColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeSerialNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull value throws InvalidCastException from the getter, as for the other nullable
        ''' columns.
        ''' </summary>
        Public Property SerialStocktakeLength() As Decimal
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeLengthColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeLengthColumn) = value
            End Set
        End Property

        Public Property SerialStocktakeMobile() As String
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeMobileColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeMobileColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull value throws from the getter rather than reading as False.
        ''' </summary>
        Public Property SerialStocktakeIsComplete() As Boolean
            Get
                Return CType(Me(Me.m_dtiSerialStocktake.SerialStocktakeIsCompleteColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtiSerialStocktake.SerialStocktakeIsCompleteColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiSerialStocktakeRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Both values are fixed by the constructor and exposed read-only.
        ''' </summary>
        Private eventRow As clsDriSerialStocktake
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Created by the table's On... overrides from the base DataRowChangeEventArgs, with the
        ''' row already cast to the typed row.
        ''' </summary>
        Public Sub New(ByVal row As clsDriSerialStocktake, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriSerialStocktake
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

''' <summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Friend Class clsDsiSerialStocktake
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' The typed table reference. InitVars keeps it in step with Tables("iSerialStocktake"), and it
    ''' is Nothing whenever that table is absent.
    ''' </summary>
    Private dtiSerialStocktake As clsDbiSerialStocktake.clsDtiSerialStocktake

    ''' <summary>
    ''' Holds the mode returned by SchemaSerializationMode; InitClass sets it to IncludeSchema
    ''' again.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' XML serialization stores the schema as a string under the entry "XmlSchema". It is read
        ' before any data.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema the schema is loaded into a temporary DataSet. Its iSerialStocktake
        ' table is rewrapped as the typed table and the DataSet settings are copied. Merge with
        ' MissingSchemaAction.Add then supplies the columns, which InitVars binds. If the schema
        ' has no iSerialStocktake table, none is added and the typed reference stays Nothing.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iSerialStocktake")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiSerialStocktake.clsDtiSerialStocktake(ds.Tables("iSerialStocktake")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' In any other mode the schema string is read straight into this DataSet.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the serialized rows into the schema built above, so it has to follow the schema
        ' steps.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        ' The handlers are attached only after loading, so the table adds made during loading do
        ' not trigger SchemaChanged.
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' The typed table. It returns Nothing after the table is removed, since SchemaChanged then
    ''' refreshes the reference.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iSerialStocktake() As clsDbiSerialStocktake.clsDtiSerialStocktake
        Get
            Return Me.dtiSerialStocktake
        End Get
    End Property

    ''' <summary>
    ''' Only stores and returns the mode. Clone copies it, and InitClass resets it to IncludeSchema.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base collection only to hide it from designer serialization. It returns the same
    ''' collection.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiSerialStocktake = CType(MyBase.Clone, clsDsiSerialStocktake)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iSerialStocktake")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiSerialStocktake.clsDtiSerialStocktake(ds.Tables("iSerialStocktake")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiSerialStocktake = CType(MyBase.Tables("iSerialStocktake"), clsDbiSerialStocktake.clsDtiSerialStocktake)
        If (initTable = True) Then
            If (Not (Me.dtiSerialStocktake) Is Nothing) Then
                Me.dtiSerialStocktake.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iSerialStocktake"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iSerialStocktake.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiSerialStocktake = New clsDbiSerialStocktake.clsDtiSerialStocktake
        MyBase.Tables.Add(Me.dtiSerialStocktake)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiSerialStocktake() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiSerialStocktake = New clsDsiSerialStocktake
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Only schemas in the same target namespace can be duplicates, so others are not compared.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first, and bytes only when they match. The loop stops
                    ' at the first differing byte. For example, with two 500-byte streams
                    ' differing at byte 40, s1 stops at position 41, which is not 500, so the next
                    ' schema is tried. Reaching position 500 means the schemas are identical, and
                    ' the type returns without adding a second copy.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when xs has no schema for the namespace or none of them matched.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Same signature as clsDtiSerialStocktake's nested delegate but a separate type. The table's
    ''' events are declared with the nested delegate, not this one.
    ''' </summary>
    Public Delegate Sub iSerialStocktakeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiSerialStocktake.clsDtiSerialStocktakeRowChangeEventArgs)

End Class
