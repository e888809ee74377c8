' Defines a strongly typed ADO.NET dataset for job contact records. The dataset clsDsiJobContacts
' hosts one table, clsDtiJobContacts, which is nested with its row and event-argument types inside
' clsDbiJobContacts. The table caches its eight DataColumn objects in fields, and every typed row
' accessor reads through that cache. Any path that produces a new table instance (clone, binary or
' XML deserialization, schema reload) must therefore rerun InitVars before rows are used. Row
' changes pass through the table's overrides, which raise typed events after the base DataTable
' events.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbiJobContacts

    Partial Friend Class clsDtiJobContacts
        Inherits Global.System.Data.TypedTableBase(Of clsDriJobContacts)

        ''' <summary>
        ''' Cached column references, filled by InitClass when the schema is built or by InitVars
        ''' when the columns already exist. Row properties use these objects instead of looking
        ''' columns up by name, so a field left as Nothing breaks every accessor for that column.
        ''' </summary>
        Private m_dcJobContactsID As Global.System.Data.DataColumn
        Private m_dcJobContactTypeID As Global.System.Data.DataColumn
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcJobContactName As Global.System.Data.DataColumn
        Private m_dcJobContactPhone As Global.System.Data.DataColumn
        Private m_dcJobContactMobile As Global.System.Data.DataColumn
        Private m_dcJobContactEmail As Global.System.Data.DataColumn
        Private m_dcJobContactIsActive As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed counterparts of the base row events, raised from the OnRow* overrides below. The
        ''' table passes itself as sender, and the args carry the row already cast to
        ''' clsDriJobContacts.
        ''' </summary>
        Public Event iJobContactsRowChanging As iJobContactsRowChangeEventHandler
        Public Event iJobContactsRowChanged As iJobContactsRowChangeEventHandler
        Public Event iJobContactsRowDeleting As iJobContactsRowChangeEventHandler
        Public Event iJobContactsRowDeleted As iJobContactsRowChangeEventHandler

        ''' <summary>
        ''' Deserialization constructor: the base rebuilds the columns from the serialized data, and
        ''' InitVars then binds the cached fields to those rebuilt columns.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property JobContactsIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactsID
            End Get
        End Property

        Public ReadOnly Property JobContactTypeIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactTypeID
            End Get
        End Property

        Public ReadOnly Property JobIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobID
            End Get
        End Property

        Public ReadOnly Property JobContactNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactName
            End Get
        End Property

        Public ReadOnly Property JobContactPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactPhone
            End Get
        End Property

        Public ReadOnly Property JobContactMobileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactMobile
            End Get
        End Property

        Public ReadOnly Property JobContactEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactEmail
            End Get
        End Property

        Public ReadOnly Property JobContactIsActiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcJobContactIsActive
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows, including rows marked Deleted that have not yet been
        ''' accepted, so it can exceed the number of live contacts.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' A bad index throws from the underlying row collection. The cast succeeds because
        ''' NewRowFromBuilder makes every row this table creates a clsDriJobContacts.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDriJobContacts
            Get
                Return CType(Me.Rows(index), clsDriJobContacts)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row built by NewiJobContactsRow. The row must belong to this table and be
        ''' detached, otherwise the base collection rejects it.
        ''' </summary>
        Public Overloads Sub AddiJobContactsRow(ByVal row As clsDriJobContacts)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and appends a row in one call. The parameters are positional, so their order must
        ''' match the column order created in InitClass.
        ''' </summary>
        Public Overloads Function AddiJobContactsRow(ByVal JobContactsID As Global.System.Guid, ByVal JobContactTypeID As Global.System.Guid, ByVal JobID As Decimal, ByVal JobContactName As String, ByVal JobContactPhone As String, ByVal JobContactMobile As String, ByVal JobContactEmail As String, ByVal JobContactIsActive As Boolean) As clsDriJobContacts
            Dim columnValuesArray() As Object
            Dim rowiJobContactsRow As clsDriJobContacts = CType(Me.NewRow, clsDriJobContacts)
            ' The array order matches the column ordinals, for example index 2 goes to JobID and
            ' index 7 to JobContactIsActive. Reordering either list silently puts values into the
            ' wrong columns or fails type conversion.
            columnValuesArray = New Object() {JobContactsID, JobContactTypeID, JobID, JobContactName, JobContactPhone, JobContactMobile, JobContactEmail, JobContactIsActive}
            ' Values are assigned while the row is still detached. Rows.Add then raises a single
            ' Add change through OnRowChanging/OnRowChanged and checks JobContactsID, the only
            ' column declared non-null.
            rowiJobContactsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowiJobContactsRow)
            Return rowiJobContactsRow
        End Function

        ''' <summary>
        ''' The base Clone copies the schema into a fresh instance from CreateInstance. InitVars
        ''' then points the clone's cached fields at its own columns, not at whatever the
        ''' constructor left.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiJobContacts = CType(MyBase.Clone, clsDtiJobContacts)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Called by the base class whenever it needs an empty table of the same type, for example
        ''' from Clone, so copies stay typed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiJobContacts()
        End Function

        ''' <summary>
        ''' Rebinds the cached fields by column name. A missing name leaves its field Nothing, and
        ''' later accessors on that column fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcJobContactsID = Me.Columns("JobContactsID")
            Me.m_dcJobContactTypeID = Me.Columns("JobContactTypeID")
            Me.m_dcJobID = Me.Columns("JobID")
            Me.m_dcJobContactName = Me.Columns("JobContactName")
            Me.m_dcJobContactPhone = Me.Columns("JobContactPhone")
            Me.m_dcJobContactMobile = Me.Columns("JobContactMobile")
            Me.m_dcJobContactEmail = Me.Columns("JobContactEmail")
            Me.m_dcJobContactIsActive = Me.Columns("JobContactIsActive")
        End Sub

        ''' <summary>
        ''' Creates the schema from scratch. The Columns.Add order fixes the ordinals used by
        ''' AddiJobContactsRow. Only JobContactsID rejects DBNull, and no key or unique constraint
        ''' is set, so duplicate IDs are accepted.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcJobContactsID = New Global.System.Data.DataColumn("JobContactsID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactsID.AllowDBNull = False
            Me.Columns.Add(Me.m_dcJobContactsID)
            Me.m_dcJobContactTypeID = New Global.System.Data.DataColumn("JobContactTypeID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactTypeID.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactTypeID)
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobID.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobID)
            Me.m_dcJobContactName = New Global.System.Data.DataColumn("JobContactName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactName.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactName)
            Me.m_dcJobContactPhone = New Global.System.Data.DataColumn("JobContactPhone", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactPhone.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactPhone)
            Me.m_dcJobContactMobile = New Global.System.Data.DataColumn("JobContactMobile", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactMobile.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactMobile)
            Me.m_dcJobContactEmail = New Global.System.Data.DataColumn("JobContactEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactEmail.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactEmail)
            Me.m_dcJobContactIsActive = New Global.System.Data.DataColumn("JobContactIsActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContactIsActive.AllowDBNull = True
            Me.Columns.Add(Me.m_dcJobContactIsActive)
        End Sub

        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, so the detached row it returns is typed and
        ''' already knows this table's columns.
        ''' </summary>
        Public Function NewiJobContactsRow() As clsDriJobContacts
            Return CType(Me.NewRow, clsDriJobContacts)
        End Function

        ''' <summary>
        ''' Hook the base NewRow calls to construct each row. It is the reason every row in the
        ''' table can be cast to clsDriJobContacts.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriJobContacts(builder)
        End Function

        ''' <summary>
        ''' Tells the base class which row type this table holds, so rows it creates internally use
        ''' the typed class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriJobContacts)
        End Function

        ''' <summary>
        ''' The base handler runs first, so untyped RowChanged listeners see the change before the
        ''' typed iJobContactsRowChanged listeners.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent iJobContactsRowChanged(Me, New clsDtiJobContactsRowChangeEventArgs(CType(e.Row, clsDriJobContacts), e.Action))
        End Sub

        ''' <summary>
        ''' An exception thrown by a typed RowChanging handler propagates out of the change and can
        ''' stop the edit, just as it would for the base event.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent iJobContactsRowChanging(Me, New clsDtiJobContactsRowChangeEventArgs(CType(e.Row, clsDriJobContacts), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent iJobContactsRowDeleted(Me, New clsDtiJobContactsRowChangeEventArgs(CType(e.Row, clsDriJobContacts), e.Action))
        End Sub

        ''' <summary>
        ''' Raised before a row is deleted, both from row Delete calls and from
        ''' RemoveiJobContactsRow.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent iJobContactsRowDeleting(Me, New clsDtiJobContactsRowChangeEventArgs(CType(e.Row, clsDriJobContacts), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove acts as Delete followed by AcceptChanges for that row. The deleting and
        ''' deleted events fire, but the row leaves the table outright rather than staying in the
        ''' Deleted state for a later update.
        ''' </summary>
        Public Sub RemoveiJobContactsRow(ByVal row As clsDriJobContacts)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler signature shared by the table's four typed row events.
        ''' </summary>
        Public Delegate Sub iJobContactsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiJobContactsRowChangeEventArgs)
    End Class

    ''' <summary>
    ''' Typed row: each property reads or writes one column through the owning table's cached
    ''' DataColumn objects.
    ''' </summary>
    Friend Class clsDriJobContacts
        Inherits Global.System.Data.DataRow

        Private m_dtiJobContacts As clsDtiJobContacts

        ''' <summary>
        ''' The builder has already attached the row to its table, so Table is available here. It is
        ''' cast once and kept for all accessors.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtiJobContacts = CType(Me.Table, clsDtiJobContacts)
        End Sub

        ''' <summary>
        ''' This getter has no DBNull wrapping because the column is declared non-null. A row whose
        ''' ID was never assigned can still fail the cast with an unwrapped InvalidCastException.
        ''' </summary>
        Public Property JobContactsID() As Global.System.Guid
            Get
                Return CType(Me(Me.m_dtiJobContacts.JobContactsIDColumn), Global.System.Guid)
            End Get
            Set(ByVal value As Global.System.Guid)
                Me(Me.m_dtiJobContacts.JobContactsIDColumn) = value
            End Set
        End Property

        Public Property JobContactTypeID() As Global.System.Guid
            Get
                ' When the column holds DBNull, the Guid cast throws InvalidCastException, which
                ' is rethrown as StrongTypingException. Callers should check
                ' IsJobContactTypeIDNull first.
                Try
                    Return CType(Me(Me.m_dtiJobContacts.JobContactTypeIDColumn), Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactTypeID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Global.System.Guid)
                ' A Guid cannot be Nothing here, so clearing the value has to go through
                ' SetJobContactTypeIDNull.
                Me(Me.m_dtiJobContacts.JobContactTypeIDColumn) = value
            End Set
        End Property

        Public Function IsJobContactTypeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactTypeIDColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull, which is allowed because InitClass left AllowDBNull True for this column.
        ''' </summary>
        Public Sub SetJobContactTypeIDNull()
            Me(Me.m_dtiJobContacts.JobContactTypeIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobID() As Decimal
            Get
                ' CDec of DBNull throws InvalidCastException, and the catch turns it into
                ' StrongTypingException. A stored value of 0 is returned normally and is different
                ' from a null JobID.
                Try
                    Return CDec(Me(Me.m_dtiJobContacts.JobIDColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiJobContacts.JobIDColumn) = value
            End Set
        End Property

        Public Function IsJobIDNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobIDColumn)
        End Function

        Public Sub SetJobIDNull()
            Me(Me.m_dtiJobContacts.JobIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobContactName() As String
            Get
                ' CStr of DBNull throws instead of returning an empty string, so a null name
                ' surfaces as StrongTypingException. IsJobContactNameNull distinguishes null from
                ' an empty string.
                Try
                    Return CStr(Me(Me.m_dtiJobContacts.JobContactNameColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactName' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJobContacts.JobContactNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True only for DBNull. An empty string stored in the column reports False.
        ''' </summary>
        Public Function IsJobContactNameNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactNameColumn)
        End Function

        Public Sub SetJobContactNameNull()
            Me(Me.m_dtiJobContacts.JobContactNameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobContactPhone() As String
            Get
                ' Same null handling as JobContactName: check IsJobContactPhoneNull before reading
                ' to avoid the exception.
                Try
                    Return CStr(Me(Me.m_dtiJobContacts.JobContactPhoneColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactPhone' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJobContacts.JobContactPhoneColumn) = value
            End Set
        End Property

        Public Function IsJobContactPhoneNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactPhoneColumn)
        End Function

        Public Sub SetJobContactPhoneNull()
            Me(Me.m_dtiJobContacts.JobContactPhoneColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobContactMobile() As String
            Get
                ' Same null handling as the other string columns: DBNull fails CStr and is
                ' reported as StrongTypingException.
                Try
                    Return CStr(Me(Me.m_dtiJobContacts.JobContactMobileColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactMobile' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJobContacts.JobContactMobileColumn) = value
            End Set
        End Property

        Public Function IsJobContactMobileNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactMobileColumn)
        End Function

        Public Sub SetJobContactMobileNull()
            Me(Me.m_dtiJobContacts.JobContactMobileColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobContactEmail() As String
            Get
                ' Same pattern: reading a null email throws rather than yielding Nothing or an
                ' empty string.
                Try
                    Return CStr(Me(Me.m_dtiJobContacts.JobContactEmailColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactEmail' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJobContacts.JobContactEmailColumn) = value
            End Set
        End Property

        Public Function IsJobContactEmailNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactEmailColumn)
        End Function

        Public Sub SetJobContactEmailNull()
            Me(Me.m_dtiJobContacts.JobContactEmailColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobContactIsActive() As Boolean
            Get
                ' CBool of DBNull throws, so a null flag is reported as an exception rather than
                ' being read as False. Use IsJobContactIsActiveNull to tell an unset flag from an
                ' inactive one.
                Try
                    Return CBool(Me(Me.m_dtiJobContacts.JobContactIsActiveColumn))
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobContactIsActive' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJobContacts.JobContactIsActiveColumn) = value
            End Set
        End Property

        Public Function IsJobContactIsActiveNull() As Boolean
            Return Me.IsNull(Me.m_dtiJobContacts.JobContactIsActiveColumn)
        End Function

        ''' <summary>
        ''' Returns the flag to the unknown state, which the Boolean setter cannot express.
        ''' </summary>
        Public Sub SetJobContactIsActiveNull()
            Me(Me.m_dtiJobContacts.JobContactIsActiveColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    ''' <summary>
    ''' Immutable carrier for a typed row event: the row and the DataRowAction copied from the base
    ''' event args.
    ''' </summary>
    Friend Class clsDtiJobContactsRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriJobContacts
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDriJobContacts, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriJobContacts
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
''' Typed DataSet that owns the single iJobContacts table and keeps its dtiJobContacts field in step
''' with the Tables collection.
''' </summary>
Friend Class clsDsiJobContacts
    Inherits Global.System.Data.DataSet

    Private dtiJobContacts As clsDbiJobContacts.clsDtiJobContacts
    ''' <summary>
    ''' Backing field for the overridden SchemaSerializationMode, starting at IncludeSchema. Clone
    ''' copies it across.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        ' The table is created and added between BeginInit and EndInit. The schema handlers are
        ' attached only afterwards, so setup does not trigger SchemaChanged.
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' The base constructor is asked not to build the schema, because this constructor rebuilds
        ' it from info below according to the serialization format.
        MyBase.New(info, context, False)
        ' Binary payloads have their tables restored by the base, so only the table field is
        ' refreshed here. The table's own column cache is not re-initialized on this path.
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML form stores the schema as a string under "XmlSchema", and the rows are read
        ' separately by GetSerializationData.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With the schema included, an untyped DataSet parses it, the iJobContacts table is
        ' wrapped in the typed class, and the dataset-level settings are copied. The Merge then
        ' adds any other tables or relations the schema carried.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("iJobContacts")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiJobContacts.clsDtiJobContacts(ds.Tables("iJobContacts")))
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
            ' Without an included schema, the serialized schema is read straight into this
            ' instance.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only once the schema and typed table are in place, so the rows are
        ' created as clsDriJobContacts.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Returns the cached table field, which can be Nothing if no table named iJobContacts is
    ''' present after a load or removal.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Content), Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property iJobContacts() As clsDbiJobContacts.clsDtiJobContacts
        Get
            Return Me.dtiJobContacts
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible), Global.System.ComponentModel.Browsable(True)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed only to hide the collection from designer serialization. It still returns the base
    ''' collection.
    ''' </summary>
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    ''' <summary>
    ''' Called by the base class when it needs the typed schema rebuilt on an instance. It runs the
    ''' same setup as the public constructor without attaching the schema handlers.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone creates a new instance and copies the schema. InitVars then binds the
        ' clone's field and the clone table's column cache.
        Dim cln As clsDsiJobContacts = CType(MyBase.Clone, clsDsiJobContacts)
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
    Protected Overrides Sub ReadXmlSerializable(reader As Global.System.Xml.XmlReader)
        ' Reset clears the existing tables first, so adding the typed iJobContacts table below
        ' cannot clash with a leftover one. The removal also fires SchemaChanged, and the field is
        ' re-bound afterwards by InitVars.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("iJobContacts")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbiJobContacts.clsDtiJobContacts(ds.Tables("iJobContacts")))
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
            ' The stream carries no schema, so data is read into the existing typed tables and the
            ' field is re-bound afterwards.
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' The schema is written to memory and parsed back as an XmlSchema object. Rewinding to
        ' position 0 is required, otherwise the reader would start at the end and find no schema.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(initTable As Boolean)
        Me.dtiJobContacts = CType(MyBase.Tables("iJobContacts"), clsDbiJobContacts.clsDtiJobContacts)
        ' Passing False skips rebinding the table's column cache, for the binary path where only
        ' the dataset field needs refreshing.
        If (initTable = True) Then
            If (Not (Me.dtiJobContacts) Is Nothing) Then
                Me.dtiJobContacts.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        ' Establishes the dataset name and namespace that serialized schemas and
        ' GetTypedDataSetSchema rely on. Changing them affects which existing schema counts as a
        ' match.
        Me.DataSetName = "iJobContacts"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/iJobContacts.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtiJobContacts = New clsDbiJobContacts.clsDtiJobContacts()
        MyBase.Tables.Add(Me.dtiJobContacts)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeiJobContacts() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(sender As Object, e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals are handled: after a table is removed, the field is re-fetched so it no
        ' longer refers to a table that has left the collection.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsiJobContacts = New clsDsiJobContacts()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Each candidate schema in the namespace is serialized and compared with this one, first
        ' by length and then byte by byte.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        ' Both streams advance together. For two 500-byte schemas that first
                        ' differ at byte 120, the loop stops with s1 at position 121, which is not
                        ' the length, so the next candidate is tried. If every byte matches, the
                        ' position reaches 500 and the existing schema is reused.
                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' The streams are closed whether a match returned early or the search fell
                ' through.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' No identical schema was found, so this dataset's schema is registered. A different
        ' schema with the same target namespace remains alongside it in the set.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Handler type with the same shape as the table's nested delegate, taking the nested
    ''' row-change event args.
    ''' </summary>
    Public Delegate Sub iJobContactsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbiJobContacts.clsDtiJobContactsRowChangeEventArgs)
End Class
