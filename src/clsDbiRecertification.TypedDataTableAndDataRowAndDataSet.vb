' Models the iRecertification table in memory. A DataTable subclass creates thirteen typed columns
' and caches them in fields. A DataRow subclass reads and writes those columns through its cached
' table, and an EventArgs class carries a row and its action. A DataSet holds one such table. The
' column fields must be bound before rows are used: InitClass binds them when a table is built
' fresh, and InitVars binds them when the columns come from serialization, cloning or a merged
' schema. The DataSet rebinds its own table field the same way after deserialization, cloning, XML
' reading and any table removal, and row changes pass from the base DataTable hooks to typed
' events that hand listeners the row already cast.
Partial Friend NotInheritable Class clsDbiRecertification

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Friend Class clsDtiRecertification
        Inherits Global.System.Data.TypedTableBase(Of clsDriRecertification)

        ''' <summary>
        ''' Cached column references, set by InitClass or InitVars and read by the column properties
        ''' and so by the row class. Each stays Nothing until one of those runs, and InitVars sets
        ''' it to Nothing if the table has no column of that name.
        ''' </summary>
        Private m_dcRecertificationID As Global.System.Data.DataColumn
        Private m_dcRecertificationDate As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcRecertificationSerialNumber As Global.System.Data.DataColumn
        Private m_dcContactID As Global.System.Data.DataColumn
        Private m_dcRecertificationBuildingName As Global.System.Data.DataColumn
        Private m_dcRecertificationConnectionToStructureID As Global.System.Data.DataColumn
        Private m_dcRecertificationConditionID As Global.System.Data.DataColumn
        Private m_dcRecertificationLayoutQualityID As Global.System.Data.DataColumn
        Private m_dcRecertificationSignageID As Global.System.Data.DataColumn
        Private m_dcRecertificationLatitude As Global.System.Data.DataColumn
        Private m_dcRecertificationLongitutde As Global.System.Data.DataColumn
        Private m_dcRecertificationNote As Global.System.Data.DataColumn

        ''' <summary>
        ''' Builds a fresh table named iRecertification. InitClass runs between BeginInit and
        ''' EndInit, so the thirteen columns are added as one initialization batch.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "iRecertification"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from a table parsed out of a schema, not its columns.
        ''' The callers add this empty table to the typed DataSet, then Merge with
        ''' MissingSchemaAction.Add to bring in the columns, then call InitVars to bind the fields.
        ''' The source table must belong to a DataSet, because its DataSet is read in each
        ''' comparison below.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are copied only when the source table
            ' overrides its DataSet's value. A table that merely inherits them keeps inheriting
            ' from whichever DataSet it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their string names, so en-US against en-US counts as equal
            ' and is not copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, unlike the three settings
            ' above.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores columns and rows from serialized data without calling
        ''' InitClass. InitVars must therefore look the columns up by name to fill the cached
        ''' fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Returns the cached column, which is Nothing until InitClass or InitVars has run. Every
        ''' row property indexes through these column properties.
        ''' </summary>
        Public ReadOnly Property RecertificationIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationID
            End Get
        End Property

        Public ReadOnly Property RecertificationDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationDate
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property RecertificationSerialNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSerialNumber
            End Get
        End Property

        Public ReadOnly Property ContactIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcContactID
            End Get
        End Property

        Public ReadOnly Property RecertificationBuildingNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationBuildingName
            End Get
        End Property

        Public ReadOnly Property RecertificationConnectionToStructureIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConnectionToStructureID
            End Get
        End Property

        Public ReadOnly Property RecertificationConditionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationConditionID
            End Get
        End Property

        Public ReadOnly Property RecertificationLayoutQualityIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLayoutQualityID
            End Get
        End Property

        Public ReadOnly Property RecertificationSignageIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationSignageID
            End Get
        End Property

        Public ReadOnly Property RecertificationLatitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLatitude
            End Get
        End Property

        Public ReadOnly Property RecertificationLongitutdeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationLongitutde
            End Get
        End Property

        Public ReadOnly Property RecertificationNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcRecertificationNote
            End Get
        End Property

        ''' <summary>
        ''' Reads Rows.Count directly, so rows marked Deleted but not yet accepted are counted too.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes Rows throw. The cast succeeds because
        ''' NewRowFromBuilder makes every row of this table a clsDriRecertification.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDriRecertification
            Get
                Return CType(Me.Rows(index), clsDriRecertification)
            End Get
        End Property

        ''' <summary>
        ''' Typed counterparts of the base row events, raised by the overrides below after the base
        ''' handlers have run.
        ''' </summary>
        Public Event iRecertificationRowChanging As iRecertificationRowChangeEventHandler

        Public Event iRecertificationRowChanged As iRecertificationRowChangeEventHandler

        Public Event iRecertificationRowDeleting As iRecertificationRowChangeEventHandler

        Public Event iRecertificationRowDeleted As iRecertificationRowChangeEventHandler

        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema. InitVars
        ''' then binds the copy's cached fields by name, so they refer to the columns the copy
        ''' actually holds.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiRecertification = CType(MyBase.Clone, clsDtiRecertification)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base class whenever it needs a new empty instance, such as during Clone, so
        ''' copies stay of this typed class.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiRecertification
        End Function

        ''' <summary>
        ''' Looks each column up by name in the existing collection instead of creating it. A name
        ''' that is not present leaves that field Nothing, and any row property that goes through it
        ''' would then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcRecertificationID = MyBase.Columns("RecertificationID")
            Me.m_dcRecertificationDate = MyBase.Columns("RecertificationDate")
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcRecertificationSerialNumber = MyBase.Columns("RecertificationSerialNumber")
            Me.m_dcContactID = MyBase.Columns("ContactID")
            Me.m_dcRecertificationBuildingName = MyBase.Columns("RecertificationBuildingName")
            Me.m_dcRecertificationConnectionToStructureID = MyBase.Columns("RecertificationConnectionToStructureID")
            Me.m_dcRecertificationConditionID = MyBase.Columns("RecertificationConditionID")
            Me.m_dcRecertificationLayoutQualityID = MyBase.Columns("RecertificationLayoutQualityID")
            Me.m_dcRecertificationSignageID = MyBase.Columns("RecertificationSignageID")
            Me.m_dcRecertificationLatitude = MyBase.Columns("RecertificationLatitude")
            Me.m_dcRecertificationLongitutde = MyBase.Columns("RecertificationLongitutde")
            Me.m_dcRecertificationNote = MyBase.Columns("RecertificationNote")
        End Sub

        ''' <summary>
        ''' Adds the columns in a fixed order, which sets their ordinals: RecertificationID is 0,
        ''' JobID is 2 and RecertificationNote is 12. Only RecertificationID rejects DBNull; every
        ''' other column accepts it by default.
        ''' </summary>
        Private Sub InitClass()
            ' The Guid key column. With AllowDBNull False, a row left without a value here is
            ' refused when it is added to the table.
            Me.m_dcRecertificationID = New Global.System.Data.DataColumn("RecertificationID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcRecertificationID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcRecertificationID)

            Me.m_dcRecertificationDate = New Global.System.Data.DataColumn("RecertificationDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationDate)

            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcJobID)

            ' Serial numbers may be DBNull or empty. ImportItems skips both through its ISNULL
            ' test when it copies serials into job items.
            Me.m_dcRecertificationSerialNumber = New Global.System.Data.DataColumn("RecertificationSerialNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationSerialNumber)

            Me.m_dcContactID = New Global.System.Data.DataColumn("ContactID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcContactID)

            Me.m_dcRecertificationBuildingName = New Global.System.Data.DataColumn("RecertificationBuildingName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationBuildingName)

            Me.m_dcRecertificationConnectionToStructureID = New Global.System.Data.DataColumn("RecertificationConnectionToStructureID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationConnectionToStructureID)

            Me.m_dcRecertificationConditionID = New Global.System.Data.DataColumn("RecertificationConditionID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationConditionID)

            Me.m_dcRecertificationLayoutQualityID = New Global.System.Data.DataColumn("RecertificationLayoutQualityID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLayoutQualityID)

            Me.m_dcRecertificationSignageID = New Global.System.Data.DataColumn("RecertificationSignageID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationSignageID)

            Me.m_dcRecertificationLatitude = New Global.System.Data.DataColumn("RecertificationLatitude", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLatitude)

            Me.m_dcRecertificationLongitutde = New Global.System.Data.DataColumn("RecertificationLongitutde", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationLongitutde)

            Me.m_dcRecertificationNote = New Global.System.Data.DataColumn("RecertificationNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcRecertificationNote)
        End Sub

        ''' <summary>
        ''' Makes NewRow and row loading produce clsDriRecertification instances, which the Item
        ''' cast and the event overrides rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriRecertification(builder)
        End Function

        ''' <summary>
        ''' Reports the row type so the base class builds arrays of this row class when it needs
        ''' them.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriRecertification)
        End Function

        ''' <summary>
        ''' Each override lets the base class raise its untyped event first, then raises the typed
        ''' event with the same action. For example, Add follows a row being appended and Change
        ''' follows a field edit.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iRecertificationRowChanged(Me, New clsDtiRecertificationRowChangeEventArgs(CType(e.Row, clsDriRecertification), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iRecertificationRowChanging(Me, New clsDtiRecertificationRowChangeEventArgs(CType(e.Row, clsDriRecertification), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iRecertificationRowDeleted(Me, New clsDtiRecertificationRowChangeEventArgs(CType(e.Row, clsDriRecertification), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before the row is deleted, so listeners can still read the row's current values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iRecertificationRowDeleting(Me, New clsDtiRecertificationRowChangeEventArgs(CType(e.Row, clsDriRecertification), e.Action))
        End Sub

        ''' <summary>
        ''' Signature shared by the four typed events. Handlers receive the table as sender and the
        ''' typed row with its action.
        ''' </summary>
        Public Delegate Sub iRecertificationRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiRecertificationRowChangeEventArgs)

    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDriRecertification
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning table, cached at construction so each property reaches its column without casting
        ''' Me.Table on every access.
        ''' </summary>
        Private m_dtiRecertification As clsDtiRecertification

        ''' <summary>
        ''' Rows are built only by the table through NewRowFromBuilder. The builder ties the row to
        ''' that table, so the cast to clsDtiRecertification holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiRecertification = CType(Me.Table, clsDtiRecertification)
        End Sub

        ''' <summary>
        ''' Getters convert with CType, so a column holding DBNull throws InvalidCastException;
        ''' callers test IsNull with the column first. Setting a value on a row already in the table
        ''' raises the table's Changing and Changed events, unless the row is inside BeginEdit.
        ''' </summary>
        Public Property RecertificationID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRecertification.RecertificationIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A date that was never set reads as DBNull and throws here rather than returning a
        ''' default date.
        ''' </summary>
        Public Property RecertificationDate() As Date
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationDateColumn), Date)
            End Get
            Set(value As Date)
                Me(Me.m_dtiRecertification.RecertificationDateColumn) = value
            End Set
        End Property

        Public Property JobID() As Decimal
            Get
                Return CType(Me(Me.m_dtiRecertification.JobIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRecertification.JobIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' String columns also throw on DBNull rather than returning Nothing or an empty string.
        ''' </summary>
        Public Property RecertificationSerialNumber() As String
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationSerialNumberColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRecertification.RecertificationSerialNumberColumn) = value
            End Set
        End Property

        Public Property ContactID() As Decimal
            Get
                Return CType(Me(Me.m_dtiRecertification.ContactIDColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRecertification.ContactIDColumn) = value
            End Set
        End Property

        Public Property RecertificationBuildingName() As String
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationBuildingNameColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRecertification.RecertificationBuildingNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The four ID properties from here hold Guid references. An unset one is DBNull and throws
        ''' on read; it never reads as Guid.Empty.
        ''' </summary>
        Public Property RecertificationConnectionToStructureID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationConnectionToStructureIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRecertification.RecertificationConnectionToStructureIDColumn) = value
            End Set
        End Property

        Public Property RecertificationConditionID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationConditionIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRecertification.RecertificationConditionIDColumn) = value
            End Set
        End Property

        Public Property RecertificationLayoutQualityID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationLayoutQualityIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRecertification.RecertificationLayoutQualityIDColumn) = value
            End Set
        End Property

        Public Property RecertificationSignageID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationSignageIDColumn), Global.System.Guid)
            End Get
            Set(value As Global.System.Guid)
                Me(Me.m_dtiRecertification.RecertificationSignageIDColumn) = value
            End Set
        End Property

        Public Property RecertificationLatitude() As Decimal
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationLatitudeColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRecertification.RecertificationLatitudeColumn) = value
            End Set
        End Property

        Public Property RecertificationLongitutde() As Decimal
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationLongitutdeColumn), Decimal)
            End Get
            Set(value As Decimal)
                Me(Me.m_dtiRecertification.RecertificationLongitutdeColumn) = value
            End Set
        End Property

        Public Property RecertificationNote() As String
            Get
                Return CType(Me(Me.m_dtiRecertification.RecertificationNoteColumn), String)
            End Get
            Set(value As String)
                Me(Me.m_dtiRecertification.RecertificationNoteColumn) = value
            End Set
        End Property

    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtiRecertificationRowChangeEventArgs
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Row and action are captured at construction. Only getters expose them, so the arguments
        ''' do not change afterwards.
        ''' </summary>
        Private eventRow As clsDriRecertification
        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Row is the typed row the event concerns. Action is the DataRowAction passed through
        ''' unchanged from the base event.
        ''' </summary>
        Public Sub New(ByVal row As clsDriRecertification, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriRecertification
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
Friend Class clsDsiRecertification
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Typed table reference, set by InitClass or InitVars. It becomes Nothing if the table is
    ''' removed, because SchemaChanged reruns InitVars.
    ''' </summary>
    Private dtiRecertification As clsDbiRecertification.clsDtiRecertification

    ''' <summary>
    ''' Backing store for the overridden SchemaSerializationMode. It starts as IncludeSchema, so
    ''' serialized copies carry the schema unless the mode is changed.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        ' InitClass adds the table before the schema handlers are attached, so building the
        ' DataSet does not itself trigger SchemaChanged.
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
        ' Passing False stops the base class from building the schema itself. The branches below
        ' build it according to how the data was serialized.
        MyBase.New(info, context, False)
        ' For binary serialization the base class has already restored the tables, so only the
        ' table field is looked up. InitVars(False) skips rebinding the columns because the
        ' table's own serialization constructor has done that.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' Otherwise the schema arrives as an XML string under XmlSchema. It must be applied before
        ' the data, which GetSerializationData reads at the end.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' A scratch DataSet parses the schema, and only its iRecertification table is turned
            ' into the typed class. The Merge then adds that table's columns and any other tables
            ' to this DataSet.
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' If the schema holds no iRecertification table, none is added here, and the field set
            ' by InitVars stays Nothing.
            If (Not (ds.Tables("iRecertification")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRecertification.clsDtiRecertification(ds.Tables("iRecertification")))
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
            ' When the schema is excluded, it is read straight into this DataSet rather than
            ' through the typed table class.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Loads the serialized rows now that the tables exist. The schema handlers are attached
        ' only afterwards.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content), _
     Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iRecertification() As clsDbiRecertification.clsDtiRecertification
        Get
            ' May be Nothing after the table has been removed, or when deserialized data held no
            ' table of that name.
            Return Me.dtiRecertification
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), _
     Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            ' Reads this class's own field instead of the base setting, which is why Clone copies
            ' the mode over explicitly.
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed only to hide Tables and Relations from designer serialization. Both return the base
    ''' collections unchanged.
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
        ' Rebuilds the typed table in the same way as the default constructor when the base class
        ' asks a derived DataSet to initialize itself.
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone copies the schema into a new typed instance, and InitVars binds the field
        ' to the copy's table. The serialization mode lives in this class's own field, so it has
        ' to be copied by hand.
        Dim cln As clsDsiRecertification = CType(MyBase.Clone, clsDsiRecertification)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Both this and ShouldSerializeRelations return False, so design-time serialization skips
        ' the table and relation collections.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Mirrors the schema branch of the serialization constructor. Reset first clears the
        ' current schema and data, so the read replaces them rather than adding to them; here
        ' ReadXml takes the schema and rows together.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("iRecertification")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiRecertification.clsDtiRecertification(ds.Tables("iRecertification")))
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
            ' Without an embedded schema, the XML is read into the existing typed table. InitVars
            ' then rebinds the table field and its column fields by name.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' Round-trips the schema through a memory stream to return it as an XmlSchema object;
        ' GetTypedDataSetSchema compares and registers that result.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding is required because the writer leaves the position at the end, and reading
        ' from there would find no schema.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        ' The default form rebinds both the table field and that table's column fields.
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' Finds the table by name. If it is missing, the field becomes Nothing and the column
        ' rebinding is skipped.
        Me.dtiRecertification = CType(MyBase.Tables("iRecertification"), clsDbiRecertification.clsDtiRecertification)
        If (initTable = True) Then
            If (Not (Me.dtiRecertification) Is Nothing) Then
                Me.dtiRecertification.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Dataset-level names and settings are applied before the table is created and added.
        Me.DataSetName = "iRecertification"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iRecertification.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiRecertification = New clsDbiRecertification.clsDtiRecertification
        MyBase.Tables.Add(Me.dtiRecertification)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiRecertification() As Boolean
        ' Returning False keeps design-time serialization from writing the typed table property.
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter. After a table is removed, InitVars reruns so the field becomes
        ' Nothing instead of pointing at a detached table; additions do not rebind the field.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' Builds an XML schema type whose content is an any element in this DataSet's namespace.
        ' It adds the DataSet's schema to the set unless a byte-identical one is already
        ' registered.
        Dim ds As clsDsiRecertification = New clsDsiRecertification
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Only schemas under the same target namespace are compared. If none is registered, the
        ' schema is added directly.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    ' The second stream is emptied before each candidate is written, so each
                    ' comparison sees only that candidate's bytes.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths must match before bytes are compared; a different length counts as a
                    ' different schema.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        ' Reads byte pairs until one differs or s1 ends. With two 500-byte schemas
                        ' that differ at byte 10, the loop stops with s1.Position at 11, not 500,
                        ' so the next candidate is tried. Only a full match leaves Position equal
                        ' to Length and returns without adding a duplicate.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                Loop
            Finally
                ' Both streams are closed whether the loop returns early or runs out of
                ' candidates.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when no registered schema matched byte for byte, so this DataSet's schema is
        ' added to the set.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' A delegate type separate from the table's nested one, though with the same signature. The
    ''' table's four events are declared with the nested type.
    ''' </summary>
    Public Delegate Sub iRecertificationRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiRecertification.clsDtiRecertificationRowChangeEventArgs)

End Class
