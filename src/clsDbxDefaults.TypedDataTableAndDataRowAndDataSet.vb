' Defines a strongly typed table of default settings, in which every row holds a Long ID plus a
' key string and a value string, none of which accepts DBNull. The file also defines the typed row
' class and the event-argument class, and, further down, a DataSet subclass that hosts the table
' under the name "xDefaults". The table caches its three DataColumn objects in fields, and the row
' properties read and write cells through those objects. InitVars must therefore rebind the fields
' whenever the table is cloned or rebuilt from serialized data. The DataSet reacquires its table
' reference after deserialization, XML reading, cloning or any table removal, and row events from
' the base DataTable are re-raised as typed events.
Partial Friend NotInheritable Class clsDbxDefaults

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Friend Class clsDtxDefaults
        Inherits Global.System.Data.TypedTableBase(Of clsDrxDefaults)

        ''' <summary>
        ''' The three column fields are filled either by InitClass, which creates the columns, or by
        ''' InitVars, which looks up existing columns by name. The row properties dereference these
        ''' fields, so they must not be Nothing when rows are used.
        ''' </summary>
        Private m_dcDefaultID As Global.System.Data.DataColumn
        Private m_dcDefaultKey As Global.System.Data.DataColumn
        Private m_dcDefaultValue As Global.System.Data.DataColumn

        ''' <summary>
        ''' Copies only table-level settings from a schema-only table. Its columns arrive later
        ''' through Merge in clsDsxDefaults. The source table must belong to a DataSet, because
        ''' table.DataSet is dereferenced below.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are set only when they differ from the source
            ' DataSet, so a matching setting stays inherited from whichever DataSet holds this
            ' table.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names, so two distinct CultureInfo objects for
            ' the same culture count as equal.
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
        ''' The base constructor restores the serialized columns first, and then InitVars binds the
        ''' column fields to them by name.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property DefaultIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDefaultID
            End Get
        End Property

        Public ReadOnly Property DefaultKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDefaultKey
            End Get
        End Property

        Public ReadOnly Property DefaultValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcDefaultValue
            End Get
        End Property

        ''' <summary>
        ''' Rows.Count also counts rows that are marked Deleted but not yet accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row of this table a clsDrxDefaults.
        ''' An index outside 0 to Count-1 throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrxDefaults
            Get
                Return CType(Me.Rows(index), clsDrxDefaults)
            End Get
        End Property

        ''' <summary>
        ''' The Changing and Deleting events fire before the base table applies the change, and the
        ''' Changed and Deleted events fire after it.
        ''' </summary>
        Public Event xDefaultsRowChanging As xDefaultsRowChangeEventHandler

        Public Event xDefaultsRowChanged As xDefaultsRowChangeEventHandler

        Public Event xDefaultsRowDeleting As xDefaultsRowChangeEventHandler

        Public Event xDefaultsRowDeleted As xDefaultsRowChangeEventHandler

        Public Overloads Sub AddxDefaultsRow(ByVal row As clsDrxDefaults)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values are placed by position, which relies on the column order ID, Key, Value. For
        ''' example, AddxDefaultsRow(1, "Theme", "Dark") adds a row whose DefaultID is 1 and whose
        ''' DefaultKey is "Theme". The row is returned already attached to Rows.
        ''' </summary>
        Public Overloads Function AddxDefaultsRow(ByVal DefaultID As Long, ByVal DefaultKey As String, ByVal DefaultValue As String) As clsDrxDefaults
            Dim rowxDefaultsRow As clsDrxDefaults = CType(Me.NewRow, clsDrxDefaults)
            Dim columnValuesArray() As Object = New Object() {DefaultID, DefaultKey, DefaultValue}
            rowxDefaultsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowxDefaultsRow)
            Return rowxDefaultsRow
        End Function

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the columns. InitVars
        ''' then points the copy's column fields at its own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxDefaults = CType(MyBase.Clone, clsDtxDefaults)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base class calls this when it copies the table, so copies come back as
        ''' clsDtxDefaults rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxDefaults
        End Function

        ''' <summary>
        ''' A name that is not found leaves its field Nothing, and any later use of the matching row
        ''' property then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcDefaultID = MyBase.Columns("DefaultID")
            Me.m_dcDefaultKey = MyBase.Columns("DefaultKey")
            Me.m_dcDefaultValue = MyBase.Columns("DefaultValue")
        End Sub

        ''' <summary>
        ''' Creates the columns in the order ID, Key, Value. That order is the one AddxDefaultsRow
        ''' relies on when it fills ItemArray by position.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcDefaultID = New Global.System.Data.DataColumn("DefaultID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDefaultID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDefaultID)

            Me.m_dcDefaultKey = New Global.System.Data.DataColumn("DefaultKey", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDefaultKey.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDefaultKey)

            Me.m_dcDefaultValue = New Global.System.Data.DataColumn("DefaultValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcDefaultValue.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcDefaultValue)
        End Sub

        ''' <summary>
        ''' The returned row is detached: it has this table's schema but is not in Rows until it is
        ''' passed to AddxDefaultsRow.
        ''' </summary>
        Public Function NewxDefaultsRow() As clsDrxDefaults
            Return CType(Me.NewRow, clsDrxDefaults)
        End Function

        ''' <summary>
        ''' The base NewRow calls this, which makes every row created by this table a
        ''' clsDrxDefaults. The casts elsewhere in the class depend on that.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxDefaults(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxDefaults)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The base handler runs first, so subscribers to the untyped RowChanged event are
            ' notified before subscribers to the typed event.
            RaiseEvent xDefaultsRowChanged(Me, New clsDtxDefaultsRowChangeEventArgs(CType(e.Row, clsDrxDefaults), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent xDefaultsRowChanging(Me, New clsDtxDefaultsRowChangeEventArgs(CType(e.Row, clsDrxDefaults), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent xDefaultsRowDeleted(Me, New clsDtxDefaultsRowChangeEventArgs(CType(e.Row, clsDrxDefaults), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent xDefaultsRowDeleting(Me, New clsDtxDefaultsRowChangeEventArgs(CType(e.Row, clsDrxDefaults), e.Action))
        End Sub

        Public Sub RemovexDefaultsRow(ByVal row As clsDrxDefaults)
            ' Rows.Remove detaches the row outright instead of marking it Deleted, so the removal
            ' is not kept as a pending change.
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' This is the handler signature for the four typed row events declared above.
        ''' </summary>
        Public Delegate Sub xDefaultsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxDefaultsRowChangeEventArgs)

    End Class

    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrxDefaults
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The owning table is cached at construction, so each property accessor reaches the column
        ''' fields without casting Table again.
        ''' </summary>
        Private m_dtxDefaults As clsDtxDefaults

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtxDefaults = CType(Me.Table, clsDtxDefaults)
        End Sub

        Public Property DefaultID() As Long
            Get
                ' On a new row whose ID has not been set, the cell holds DBNull and this cast
                ' throws InvalidCastException.
                Return CType(Me(Me.m_dtxDefaults.DefaultIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtxDefaults.DefaultIDColumn) = value
            End Set
        End Property

        Public Property DefaultKey() As String
            Get
                ' This getter has the same DBNull caveat as DefaultID when the key was never
                ' assigned.
                Return CType(Me(Me.m_dtxDefaults.DefaultKeyColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtxDefaults.DefaultKeyColumn) = value
            End Set
        End Property

        Public Property DefaultValue() As String
            Get
                Return CType(Me(Me.m_dtxDefaults.DefaultValueColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtxDefaults.DefaultValueColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtxDefaultsRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Both fields are set once in the constructor and are exposed only through read-only
        ''' properties.
        ''' </summary>
        Private eventRow As clsDrxDefaults
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDrxDefaults, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxDefaults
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
Friend Class clsDsxDefaults
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' This field is refreshed by InitVars. It is Nothing whenever the DataSet has no table named
    ''' xDefaults.
    ''' </summary>
    Private dtxDefaults As clsDbxDefaults.clsDtxDefaults

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' BeginInit and EndInit bracket the schema setup. The handlers are attached after
        ' InitClass, so adding the table there does not reach SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' In the binary branch the base constructor has already restored the tables, and the typed
        ' table's own deserialization constructor has bound its columns. For that reason only the
        ' table reference is fetched, with InitVars(False).
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' In the XML path the schema text comes from the "XmlSchema" entry. With IncludeSchema it
        ' is loaded into a plain DataSet and copied across; otherwise it is read straight into
        ' this DataSet.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' If the schema has no xDefaults table, no typed table is added, and InitVars later
            ' leaves dtxDefaults as Nothing.
            If (Not (ds.Tables("xDefaults")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxDefaults.clsDtxDefaults(ds.Tables("xDefaults")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add copies the columns, and any other tables, from
            ' the plain DataSet. The typed table added above receives the xDefaults columns
            ' because the names match.
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            ' InitVars has to run after Merge, because the typed table's columns exist only from
            ' that point.
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is complete, so the values land in existing
        ' columns.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property xDefaults() As clsDbxDefaults.clsDtxDefaults
        Get
            ' Returns the cached reference, not a fresh lookup. That is why every path that
            ' changes the tables calls InitVars.
            Return Me.dtxDefaults
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            ' A new instance holds IncludeSchema both from this field's initializer and from
            ' InitClass.
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Returns the base collection unchanged. The Hidden attribute keeps the designer from
            ' writing it out.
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
        ' Builds the same fixed schema as the public constructor, but without attaching the
        ' SchemaChanged handlers.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The clone starts in IncludeSchema mode from its constructor, so the current mode is
        ' copied explicitly. For example, a source set to ExcludeSchema yields a clone set to
        ' ExcludeSchema.
        Dim cln As clsDsxDefaults = CType(MyBase.Clone, clsDsxDefaults)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False keeps the designer from serializing the table collection, because
        ' InitClass rebuilds it.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' With IncludeSchema, Reset first removes the existing tables so that the typed table
        ' added next does not clash with the one made by the constructor. During the Reset,
        ' SchemaChanged briefly sets dtxDefaults to Nothing.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("xDefaults")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbxDefaults.clsDtxDefaults(ds.Tables("xDefaults")))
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
            ' Without an inline schema, the XML is read into the existing typed table, and
            ' InitVars then rebinds the references.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' The stream is rewound after writing; otherwise the reader would start at the end and
        ' find no schema.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' The shorthand always rebinds the table's column fields as well.
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The cast throws InvalidCastException if a plain DataTable named xDefaults is present.
        ' initTable is False only when the table has already bound its own columns.
        Me.dtxDefaults = CType(MyBase.Tables("xDefaults"), clsDbxDefaults.clsDtxDefaults)
        If (initTable = True) Then
            If (Not (Me.dtxDefaults) Is Nothing) Then
                Me.dtxDefaults.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Sets the fixed name and namespace, then creates the typed table and adds it, making it
        ' the one table this constructor adds.
        Me.DataSetName = "xDefaults"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xDefaults.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtxDefaults = New clsDbxDefaults.clsDtxDefaults
        MyBase.Tables.Add(Me.dtxDefaults)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializexDefaults() As Boolean
        ' Returning False keeps the designer from writing the xDefaults property's contents.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter here. After a Reset or Tables.Remove, InitVars reacquires the
        ' reference, which becomes Nothing if xDefaults itself was removed.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsxDefaults = New clsDsxDefaults
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Schemas are compared as serialized bytes. A candidate of a different length is skipped
        ' at once; an equal-length candidate is compared byte by byte.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' Emptying s2 before each candidate prevents bytes left over from the previous
                    ' schema from affecting the length check.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' The loop stops at the first differing byte. If s1's position reaches its
                        ' length, every byte matched; for example, two 500-byte schemas that match
                        ' throughout end at position 500 and return without adding.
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
        ' This is reached when the namespace is absent or no stored schema matched, so the
        ' DataSet's schema is added exactly once here.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' This handler shape takes the typed event arguments and matches the table-level delegate's
    ''' signature.
    ''' </summary>
    Public Delegate Sub xDefaultsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbxDefaults.clsDtxDefaultsRowChangeEventArgs)

End Class
