' Holds an in-memory, strongly typed model of the iTimeSheetAction table: a DataTable with a Guid
' key and two string columns, a DataRow whose properties read and write those columns, an
' EventArgs that carries a typed row, and a DataSet that owns one such table. The DataSet builds
' the table in InitClass, the table makes its rows in NewRowFromBuilder, and each row keeps its
' table so it can reach the cached column objects. Those cached column fields, and the DataSet's
' table field, are shared state that InitVars refreshes by name after cloning, deserializing,
' reading XML or removing a table. Base row events run first and are then raised again as typed
' events.
Partial Friend NotInheritable Class clsDbiTimeSheetAction

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiTimeSheetAction
        Inherits Global.System.Data.TypedTableBase(Of clsDriTimeSheetAction)

        ''' <summary>
        ''' Cached column objects. InitClass creates them, InitVars finds them again by name, and
        ''' the Column properties and the row accessors read them.
        ''' </summary>
        Private m_dcTimeSheetActionID As Global.System.Data.DataColumn
        Private m_dcTimeSheetActionCode As Global.System.Data.DataColumn
        Private m_dcTimeSheetActionDescription As Global.System.Data.DataColumn

        ''' <summary>
        ''' BeginInit and EndInit wrap InitClass, so all three columns are added as one
        ''' initialisation of an otherwise empty table.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iTimeSheetAction"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from an untyped table and adds no columns. The DataSet
        ''' then merges that table in with MissingSchemaAction.Add, which creates the columns, and
        ''' calls InitVars afterwards. table.DataSet must not be Nothing, because every comparison
        ''' below reads it.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are set only when the source differs from its
            ' DataSet, so in the usual case the typed table keeps inheriting them from the DataSet
            ' it joins. Locale is compared by culture name, e.g. en-US against de-DE.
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
        ''' The base constructor restores columns and rows from the serialization data, so only the
        ''' column fields still need binding.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property TimeSheetActionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetActionID
            End Get
        End Property

        Public ReadOnly Property TimeSheetActionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetActionCode
            End Get
        End Property

        Public ReadOnly Property TimeSheetActionDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcTimeSheetActionDescription
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows by position, so an index outside 0 to Count - 1 throws. The cast holds for
        ''' rows made through NewRowFromBuilder.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriTimeSheetAction
            Get
                Return CType(Me.Rows(index), clsDriTimeSheetAction)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base row events, raised by the On... overrides below after the
        ''' base events have run.
        ''' </summary>
        Public Event iTimeSheetActionRowChanging As iTimeSheetActionRowChangeEventHandler

        Public Event iTimeSheetActionRowChanged As iTimeSheetActionRowChangeEventHandler

        Public Event iTimeSheetActionRowDeleting As iTimeSheetActionRowChangeEventHandler

        Public Event iTimeSheetActionRowDeleted As iTimeSheetActionRowChangeEventHandler

        ''' <summary>
        ''' After the base clone, InitVars binds the clone's fields by column name, so the clone's
        ''' typed accessors use the clone's own Columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiTimeSheetAction = CType(MyBase.Clone, clsDtiTimeSheetAction)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiTimeSheetAction
        End Function

        ''' <summary>
        ''' Looks each column up by its exact name. A name missing from Columns leaves its field
        ''' Nothing, and row accessors that use that field then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcTimeSheetActionID = MyBase.Columns("TimeSheetActionID")
            Me.m_dcTimeSheetActionCode = MyBase.Columns("TimeSheetActionCode")
            Me.m_dcTimeSheetActionDescription = MyBase.Columns("TimeSheetActionDescription")
        End Sub

        ''' <summary>
        ''' Only TimeSheetActionID rejects DBNull. The code and description columns accept it, but
        ''' their row getters throw on a DBNull value.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcTimeSheetActionID = New Global.System.Data.DataColumn("TimeSheetActionID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcTimeSheetActionID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcTimeSheetActionID)

            Me.m_dcTimeSheetActionCode = New Global.System.Data.DataColumn("TimeSheetActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetActionCode)

            Me.m_dcTimeSheetActionDescription = New Global.System.Data.DataColumn("TimeSheetActionDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcTimeSheetActionDescription)
        End Sub

        ''' <summary>
        ''' Every row of this table is built here, which is why the casts in Item and in the event
        ''' overrides hold.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriTimeSheetAction(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriTimeSheetAction)
        End Function

        ''' <summary>
        ''' Base handling runs first, then the typed event fires with e.Row cast to
        ''' clsDriTimeSheetAction and the same action.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iTimeSheetActionRowChanged(Me, New clsDtiTimeSheetActionRowChangeEventArgs(CType(e.Row, clsDriTimeSheetAction), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iTimeSheetActionRowChanging(Me, New clsDtiTimeSheetActionRowChangeEventArgs(CType(e.Row, clsDriTimeSheetAction), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iTimeSheetActionRowDeleted(Me, New clsDtiTimeSheetActionRowChangeEventArgs(CType(e.Row, clsDriTimeSheetAction), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iTimeSheetActionRowDeleting(Me, New clsDtiTimeSheetActionRowChangeEventArgs(CType(e.Row, clsDriTimeSheetAction), e.Action))
        End Sub

        Public Delegate Sub iTimeSheetActionRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiTimeSheetActionRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriTimeSheetAction
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning typed table, cached once so each property reaches its column without casting
        ''' Table on every access.
        ''' </summary>
        Private m_dtiTimeSheetAction As clsDtiTimeSheetAction

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiTimeSheetAction = CType(Me.Table, clsDtiTimeSheetAction)
        End Sub

        ''' <summary>
        ''' Each getter converts with CType, so a DBNull value throws InvalidCastException.
        ''' TimeSheetActionID cannot hold DBNull because its column disallows it.
        ''' </summary>
        Public Property TimeSheetActionID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiTimeSheetAction.TimeSheetActionIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiTimeSheetAction.TimeSheetActionIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull code throws on read instead of returning Nothing. The same holds for the
        ''' description.
        ''' </summary>
        Public Property TimeSheetActionCode() As String
            Get
                Return CType(Me(Me.m_dtiTimeSheetAction.TimeSheetActionCodeColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTimeSheetAction.TimeSheetActionCodeColumn) = value
            End Set
        End Property

        Public Property TimeSheetActionDescription() As String
            Get
                Return CType(Me(Me.m_dtiTimeSheetAction.TimeSheetActionDescriptionColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiTimeSheetAction.TimeSheetActionDescriptionColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiTimeSheetActionRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Set once in the constructor and exposed read-only by Row and Action.
        ''' </summary>
        Private eventRow As clsDriTimeSheetAction
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriTimeSheetAction, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriTimeSheetAction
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
Friend Class clsDsiTimeSheetAction
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Typed reference to the single table. InitVars refreshes it by the name iTimeSheetAction, and
    ''' it is Nothing when no table of that name is present.
    ''' </summary>
    Private dtiTimeSheetAction As clsDbiTimeSheetAction.clsDtiTimeSheetAction

    ''' <summary>
    ''' Backing store for the overridden SchemaSerializationMode, IncludeSchema by default. Clone
    ''' copies it to the new instance.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    ''' <summary>
    ''' The schema-change handlers are attached only after InitClass has added the table.
    ''' SchemaChanged reacts to removals only.
    ''' </summary>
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

    ''' <summary>
    ''' Passing False to the base leaves schema construction to this constructor. Binary data has
    ''' already rebuilt the tables, so InitVars(False) only picks up the table reference, whose own
    ''' serialization constructor has bound its columns.
    ''' </summary>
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
        ' XML-form serialization data carries the schema as a string stored under the name
        ' XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        ' With IncludeSchema, the schema is read into a plain DataSet, an empty typed table is
        ' added under the same name, and DataSet settings are copied. Merge with
        ' MissingSchemaAction.Add then supplies the columns before InitVars binds them. In any
        ' other mode, the schema is read straight into this DataSet.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iTimeSheetAction")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTimeSheetAction.clsDtiTimeSheetAction(ds.Tables("iTimeSheetAction")))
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
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Rows are loaded only after the schema is in place, and the handlers are attached last.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iTimeSheetAction() As clsDbiTimeSheetAction.clsDtiTimeSheetAction
        Get
            Return Me.dtiTimeSheetAction
        End Get
    End Property

    ''' <summary>
    ''' Overridden so the mode is kept in this instance's own field.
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
    ''' Shadowed only to hide the collection from designer serialization. It returns the base Tables
    ''' collection unchanged, and Relations below does the same.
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

    ''' <summary>
    ''' Rebuilds the typed table inside BeginInit and EndInit, through the same InitClass the public
    ''' constructor uses.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    ''' <summary>
    ''' InitVars binds the clone's table and column fields by name, and the schema mode is copied
    ''' from this instance.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsiTimeSheetAction = CType(MyBase.Clone, clsDsiTimeSheetAction)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    ''' <summary>
    ''' Returning False keeps designer serialization from writing the Tables collection, and
    ''' ShouldSerializeRelations below does the same for Relations.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reset empties this DataSet first, so adding the typed table cannot collide with an existing
    ''' table of the same name. IncludeSchema input goes through a plain DataSet and is merged in.
    ''' Any other input is read in place, and InitVars then rebinds the fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iTimeSheetAction")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiTimeSheetAction.clsDtiTimeSheetAction(ds.Tables("iTimeSheetAction")))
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

    ''' <summary>
    ''' The writer leaves the stream at its end, so Position is set back to 0 before XmlSchema.Read
    ''' parses the same bytes.
    ''' </summary>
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

    ''' <summary>
    ''' With initTable False, only the table reference is refreshed, as happens after binary
    ''' deserialization. With True, the table's column fields are refreshed as well.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtiTimeSheetAction = CType(MyBase.Tables("iTimeSheetAction"), clsDbiTimeSheetAction.clsDtiTimeSheetAction)
        If (initTable = True) Then
            If (Not (Me.dtiTimeSheetAction) Is Nothing) Then
                Me.dtiTimeSheetAction.InitVars()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the DataSet name, namespace and constraint enforcement, then creates and adds its only
    ''' table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "iTimeSheetAction"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iTimeSheetAction.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiTimeSheetAction = New clsDbiTimeSheetAction.clsDtiTimeSheetAction
        MyBase.Tables.Add(Me.dtiTimeSheetAction)
    End Sub

    ''' <summary>
    ''' Returning False stops the designer from persisting the iTimeSheetAction property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiTimeSheetAction() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' On a removal, InitVars finds the table by name again, so the field becomes Nothing if
    ''' iTimeSheetAction was the table removed. Additions are ignored.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Builds a complex type that allows any element of this DataSet's namespace. It adds this
    ''' DataSet's schema to xs unless xs already holds a byte-for-byte equal schema for the same
    ''' target namespace.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiTimeSheetAction = New clsDsiTimeSheetAction
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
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
                    ' Lengths are compared first, and only schemas of equal length are compared
                    ' byte by byte. For two 900-byte streams that differ at the 41st byte, the
                    ' loop stops with s1.Position at 41 rather than 900, so the next schema is
                    ' tried.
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
        ' Reached when xs had no schema for this namespace, or when none of its schemas matched.
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub iTimeSheetActionRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiTimeSheetAction.clsDtiTimeSheetActionRowChangeEventArgs)

End Class
