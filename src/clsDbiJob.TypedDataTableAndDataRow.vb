' Defines a strongly typed job table and its row type on top of ADO.NET DataTable and DataRow.
' clsDtiJob builds 21 columns in a fixed order: the first 13 reject DBNull and the last 8 allow
' it. Because of NewRowFromBuilder, every row the table creates is a clsDriJob. Each row caches
' its owning table and reads or writes values through typed properties, with Is...Null and
' Set...Null helpers for the nullable columns. The table's row change and delete notifications are
' raised again as typed events carrying a clsDtiJobRowChangeEventArgs. Clone calls InitVars so the
' column fields point at the copy's own columns.
Partial Friend NotInheritable Class clsDbiJob

    Partial Friend Class clsDtiJob
        Inherits Global.System.Data.TypedTableBase(Of clsDriJob)

        ''' <summary>
        ''' Column fields, one per column. InitClass fills them when it creates the columns, and
        ''' InitVars fills them by looking the columns up by name. One of the two must run before
        ''' code in this class uses the fields, or they stay Nothing.
        ''' </summary>
        Private m_dcJobID As Global.System.Data.DataColumn
        Private m_dcJobDescription As Global.System.Data.DataColumn
        Private m_dcJobNo As Global.System.Data.DataColumn
        Private m_dcJobStartDate As Global.System.Data.DataColumn
        Private m_dcJobFinishDate As Global.System.Data.DataColumn
        Private m_dcJobIsInactive As Global.System.Data.DataColumn
        Private m_dcJobPercentageComplete As Global.System.Data.DataColumn
        Private m_dcJobIsComplete As Global.System.Data.DataColumn
        Private m_dciEmployeeContactContactID As Global.System.Data.DataColumn
        Private m_dcJobContact As Global.System.Data.DataColumn
        Private m_dcJobSite As Global.System.Data.DataColumn
        Private m_dcJobLocation As Global.System.Data.DataColumn
        Private m_dcJobCustomerName As Global.System.Data.DataColumn
        Private m_dcJobIsSentToMYOB As Global.System.Data.DataColumn
        Private m_dcJobSentToMYOBDate As Global.System.Data.DataColumn
        Private m_dcJobAdditionalNote As Global.System.Data.DataColumn
        Private m_dcJobIsProgress As Global.System.Data.DataColumn
        Private m_dcJobIsPending As Global.System.Data.DataColumn
        Private m_dcJobIsSignOff As Global.System.Data.DataColumn
        Private m_dcJobOrderNumber As Global.System.Data.DataColumn
        Private m_dcJobQuotedPrice As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed events, raised by the On... overrides below after the base notification has run.
        ''' </summary>
        Public Event iJobRowChanged As iJobRowChangeEventHandler

        Public Event iJobRowDeleting As iJobRowChangeEventHandler

        Public Event iJobRowDeleted As iJobRowChangeEventHandler

        ''' <summary>
        ''' Adds a row that already exists. DataRowCollection.Add throws if the row already belongs
        ''' to another table, so the row should come from this table's NewiJobRow.
        ''' </summary>
        Public Overloads Sub AddiJobRow(ByVal row As clsDriJob)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Builds and adds a row in one call. Values are assigned by position, not by name, so the
        ''' parameter order must match the column order in InitClass. For example, the ninth
        ''' argument lands in iEmployeeContactContactID because that column was added ninth.
        ''' Reordering either side would silently swap values of the same type, such as JobContact
        ''' and JobSite. Date, Boolean and Decimal parameters cannot carry DBNull, so the nullable
        ''' columns of those types always get a value through this overload.
        ''' </summary>
        Public Overloads Function AddiJobRow(ByVal JobID As Long, ByVal JobDescription As String, ByVal JobNo As String, ByVal JobStartDate As Date, ByVal JobFinishDate As Date, ByVal JobIsInactive As Boolean, ByVal JobPercentageComplete As Integer, ByVal JobIsComplete As Boolean, ByVal iEmployeeContactContactID As Long, ByVal JobContact As String, ByVal JobSite As String, ByVal JobLocation As String, ByVal JobCustomerName As String, ByVal JobIsSentToMYOB As Boolean, ByVal JobSentToMYOBDate As Date, ByVal JobAdditionalNote As String, ByVal JobIsProgress As Boolean, ByVal JobIsPending As Boolean, ByVal JobIsSignOff As Boolean, ByVal JobOrderNumber As String, ByVal JobQuotedPrice As Decimal) As clsDriJob
            Dim rowclsDriJob As clsDriJob = CType(Me.NewRow, clsDriJob)
            Dim columnValuesArray() As Object = New Object() {JobID, JobDescription, JobNo, JobStartDate, JobFinishDate, JobIsInactive, JobPercentageComplete, JobIsComplete, iEmployeeContactContactID, JobContact, JobSite, JobLocation, JobCustomerName, JobIsSentToMYOB, JobSentToMYOBDate, JobAdditionalNote, JobIsProgress, JobIsPending, JobIsSignOff, JobOrderNumber, JobQuotedPrice}
            ' The array holds 21 values, one for each column. Assigning ItemArray converts each
            ' value to its column's type.
            rowclsDriJob.ItemArray = columnValuesArray
            ' Adding the row runs the column rules from InitClass, and it raises OnRowChanging and
            ' OnRowChanged with action Add, so the typed events fire here.
            Me.Rows.Add(rowclsDriJob)
            Return rowclsDriJob
        End Function

        ''' <summary>
        ''' MyBase.Clone copies the schema into a new instance obtained from CreateInstance, so the
        ''' result has its own DataColumn objects. InitVars then re-binds the m_dc fields to those
        ''' columns by name. Without it, the copy's fields would not refer to the copy's own
        ''' columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtiJob = CType(MyBase.Clone, clsDtiJob)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' The base Clone and Copy use this to create the new table, which makes the cast to
        ''' clsDtiJob in Clone succeed.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtiJob()
        End Function

        ''' <summary>
        ''' Looks each column up by name. The DataColumnCollection string indexer returns Nothing
        ''' for an unknown name, so these names must stay identical to the ones used in InitClass.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcJobID = MyBase.Columns("JobID")
            Me.m_dcJobDescription = MyBase.Columns("JobDescription")
            Me.m_dcJobNo = MyBase.Columns("JobNo")
            Me.m_dcJobStartDate = MyBase.Columns("JobStartDate")
            Me.m_dcJobFinishDate = MyBase.Columns("JobFinishDate")
            Me.m_dcJobIsInactive = MyBase.Columns("JobIsInactive")
            Me.m_dcJobPercentageComplete = MyBase.Columns("JobPercentageComplete")
            Me.m_dcJobIsComplete = MyBase.Columns("JobIsComplete")
            Me.m_dciEmployeeContactContactID = MyBase.Columns("iEmployeeContactContactID")
            Me.m_dcJobContact = MyBase.Columns("JobContact")
            Me.m_dcJobSite = MyBase.Columns("JobSite")
            Me.m_dcJobLocation = MyBase.Columns("JobLocation")
            Me.m_dcJobCustomerName = MyBase.Columns("JobCustomerName")
            Me.m_dcJobIsSentToMYOB = MyBase.Columns("JobIsSentToMYOB")
            Me.m_dcJobSentToMYOBDate = MyBase.Columns("JobSentToMYOBDate")
            Me.m_dcJobAdditionalNote = MyBase.Columns("JobAdditionalNote")
            Me.m_dcJobIsProgress = MyBase.Columns("JobIsProgress")
            Me.m_dcJobIsPending = MyBase.Columns("JobIsPending")
            Me.m_dcJobIsSignOff = MyBase.Columns("JobIsSignOff")
            Me.m_dcJobOrderNumber = MyBase.Columns("JobOrderNumber")
            Me.m_dcJobQuotedPrice = MyBase.Columns("JobQuotedPrice")
        End Sub

        ''' <summary>
        ''' Creates the schema. The order of the Add calls sets each column's index, and
        ''' AddiJobRow's value array relies on that order. The first 13 columns are AllowDBNull
        ''' False, so a row cannot be added while any of them holds DBNull.
        ''' </summary>
        Private Sub InitClass()
            ' A Nothing expression makes this a plain stored column rather than a computed one.
            ' MappingType.Element writes the column as an XML element when the table is
            ' serialized.
            Me.m_dcJobID = New Global.System.Data.DataColumn("JobID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobID.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobID)

            Me.m_dcJobDescription = New Global.System.Data.DataColumn("JobDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobDescription.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobDescription)

            Me.m_dcJobNo = New Global.System.Data.DataColumn("JobNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobNo.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobNo)

            Me.m_dcJobStartDate = New Global.System.Data.DataColumn("JobStartDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobStartDate.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobStartDate)

            Me.m_dcJobFinishDate = New Global.System.Data.DataColumn("JobFinishDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobFinishDate.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobFinishDate)

            Me.m_dcJobIsInactive = New Global.System.Data.DataColumn("JobIsInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsInactive.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobIsInactive)

            ' Stored as an Integer with no range applied here, so any Integer value is accepted,
            ' including negatives and values above 100.
            Me.m_dcJobPercentageComplete = New Global.System.Data.DataColumn("JobPercentageComplete", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobPercentageComplete.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobPercentageComplete)

            Me.m_dcJobIsComplete = New Global.System.Data.DataColumn("JobIsComplete", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsComplete.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobIsComplete)

            Me.m_dciEmployeeContactContactID = New Global.System.Data.DataColumn("iEmployeeContactContactID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dciEmployeeContactContactID.AllowDBNull = False
            MyBase.Columns.Add(m_dciEmployeeContactContactID)

            Me.m_dcJobContact = New Global.System.Data.DataColumn("JobContact", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobContact.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobContact)

            Me.m_dcJobSite = New Global.System.Data.DataColumn("JobSite", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobSite.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobSite)

            Me.m_dcJobLocation = New Global.System.Data.DataColumn("JobLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobLocation.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobLocation)

            Me.m_dcJobCustomerName = New Global.System.Data.DataColumn("JobCustomerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobCustomerName.AllowDBNull = False
            MyBase.Columns.Add(m_dcJobCustomerName)

            ' From here on every column allows DBNull. Their row properties throw
            ' StrongTypingException when the stored value is DBNull, and each one pairs with an
            ' Is...Null check and a Set...Null helper.
            Me.m_dcJobIsSentToMYOB = New Global.System.Data.DataColumn("JobIsSentToMYOB", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsSentToMYOB.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobIsSentToMYOB)

            Me.m_dcJobSentToMYOBDate = New Global.System.Data.DataColumn("JobSentToMYOBDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobSentToMYOBDate.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobSentToMYOBDate)

            Me.m_dcJobAdditionalNote = New Global.System.Data.DataColumn("JobAdditionalNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobAdditionalNote.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobAdditionalNote)

            Me.m_dcJobIsProgress = New Global.System.Data.DataColumn("JobIsProgress", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsProgress.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobIsProgress)

            Me.m_dcJobIsPending = New Global.System.Data.DataColumn("JobIsPending", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsPending.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobIsPending)

            Me.m_dcJobIsSignOff = New Global.System.Data.DataColumn("JobIsSignOff", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobIsSignOff.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobIsSignOff)

            Me.m_dcJobOrderNumber = New Global.System.Data.DataColumn("JobOrderNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobOrderNumber.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobOrderNumber)

            Me.m_dcJobQuotedPrice = New Global.System.Data.DataColumn("JobQuotedPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcJobQuotedPrice.AllowDBNull = True
            MyBase.Columns.Add(m_dcJobQuotedPrice)
        End Sub

        ''' <summary>
        ''' Returns a detached row that is not yet in Rows. Its 13 non-null columns must be filled
        ''' before the row is passed to AddiJobRow. Reading one of them earlier fails the cast on
        ''' DBNull.
        ''' </summary>
        Public Function NewiJobRow() As clsDriJob
            Return CType(Me.NewRow, clsDriJob)
        End Function

        ''' <summary>
        ''' The base NewRow calls this, and so do the paths that load or import rows. Returning
        ''' clsDriJob here is what makes the CType casts in NewiJobRow, AddiJobRow and the event
        ''' overrides valid.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDriJob(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row type to use when it builds typed row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDriJob)
        End Function

        ''' <summary>
        ''' The base runs first, so handlers on the plain DataTable.RowChanged event see the change
        ''' before the typed handlers do. The handler check avoids allocating event args when no one
        ''' listens.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.iJobRowChangedEvent) Is Nothing) Then
                RaiseEvent iJobRowChanged(Me, New clsDtiJobRowChangeEventArgs(CType(e.Row, clsDriJob), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Same pattern for the notification raised before a change is applied.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.iJobRowChangingEvent) Is Nothing) Then
                RaiseEvent iJobRowChanging(Me, New clsDtiJobRowChangeEventArgs(CType(e.Row, clsDriJob), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' By the time this fires the row is in the Deleted state. Reading its current values
        ''' through the typed properties throws, so handlers must read the Original version instead.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.iJobRowDeletedEvent) Is Nothing) Then
                RaiseEvent iJobRowDeleted(Me, New clsDtiJobRowChangeEventArgs(CType(e.Row, clsDriJob), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised before the deletion, while the row's values can still be read normally.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.iJobRowDeletingEvent) Is Nothing) Then
                RaiseEvent iJobRowDeleting(Me, New clsDtiJobRowChangeEventArgs(CType(e.Row, clsDriJob), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' DataRowCollection.Remove deletes the row and accepts that change at once, so the row is
        ''' gone from Rows rather than marked Deleted. A later data adapter update therefore has no
        ''' deletion to send. The Deleting and Deleted events still fire.
        ''' </summary>
        Public Sub RemoveiJobRow(ByVal row As clsDriJob)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by all the typed events. The sender is the table that raised the event.
        ''' </summary>
        Public Delegate Sub iJobRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtiJobRowChangeEventArgs)

    End Class

    ''' <summary>
    ''' Typed row for clsDtiJob. Its constructor is Friend and takes a DataRowBuilder, so rows are
    ''' created through the table's NewRowFromBuilder rather than directly.
    ''' </summary>
    Friend Class clsDriJob
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Owning table, cached once, so each property can reach its column without casting
        ''' Me.Table every time.
        ''' </summary>
        Private m_dtiJob As clsDtiJob

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The builder has already bound the row to its table by this point, so the cast
            ' succeeds whenever the row comes from a clsDtiJob.
            Me.m_dtiJob = CType(Me.Table, clsDtiJob)
        End Sub

        ''' <summary>
        ''' Getter for a non-null column. It casts directly, so reading it while the value is still
        ''' DBNull (for example on a fresh row from NewiJobRow) throws InvalidCastException. Setting
        ''' it goes through the DataRow indexer, which applies the column's type and raises the
        ''' change events if the row is in a table.
        ''' </summary>
        Public Property JobID() As Long
            Get
                Return CType(Me(Me.m_dtiJob.JobIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiJob.JobIDColumn) = value
            End Set
        End Property

        Public Property JobDescription() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobDescriptionColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobDescriptionColumn) = value
            End Set
        End Property

        Public Property JobNo() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobNoColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobNoColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Non-null Date column. There is no null check, so on DBNull the cast throws
        ''' InvalidCastException.
        ''' </summary>
        Public Property JobStartDate() As Date
            Get
                Return CType(Me(Me.m_dtiJob.JobStartDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiJob.JobStartDateColumn) = value
            End Set
        End Property

        Public Property JobFinishDate() As Date
            Get
                Return CType(Me(Me.m_dtiJob.JobFinishDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiJob.JobFinishDateColumn) = value
            End Set
        End Property

        Public Property JobIsInactive() As Boolean
            Get
                Return CType(Me(Me.m_dtiJob.JobIsInactiveColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsInactiveColumn) = value
            End Set
        End Property

        Public Property JobPercentageComplete() As Integer
            Get
                Return CType(Me(Me.m_dtiJob.JobPercentageCompleteColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtiJob.JobPercentageCompleteColumn) = value
            End Set
        End Property

        Public Property JobIsComplete() As Boolean
            Get
                Return CType(Me(Me.m_dtiJob.JobIsCompleteColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsCompleteColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Non-null Long column, read and written like JobID.
        ''' </summary>
        Public Property iEmployeeContactContactID() As Long
            Get
                Return CType(Me(Me.m_dtiJob.iEmployeeContactContactIDColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.m_dtiJob.iEmployeeContactContactIDColumn) = value
            End Set
        End Property

        Public Property JobContact() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobContactColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobContactColumn) = value
            End Set
        End Property

        Public Property JobSite() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobSiteColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobSiteColumn) = value
            End Set
        End Property

        Public Property JobLocation() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobLocationColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobLocationColumn) = value
            End Set
        End Property

        Public Property JobCustomerName() As String
            Get
                Return CType(Me(Me.m_dtiJob.JobCustomerNameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobCustomerNameColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Nullable-column pattern. On DBNull the cast throws InvalidCastException, which is
        ''' rethrown as StrongTypingException with the original as its inner exception. Callers that
        ''' may meet a null should test IsJobIsSentToMYOBNull first.
        ''' </summary>
        Public Property JobIsSentToMYOB() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobIsSentToMYOBColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobIsSentToMYOB' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsSentToMYOBColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True when the column holds DBNull. Checking this first is the only way to read the
        ''' property without risking an exception.
        ''' </summary>
        Public Function IsJobIsSentToMYOBNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobIsSentToMYOBColumn)
        End Function

        ''' <summary>
        ''' Stores DBNull. This is the only way to clear the column, because the Boolean setter
        ''' cannot take a null.
        ''' </summary>
        Public Sub SetJobIsSentToMYOBNull()
            Me(Me.m_dtiJob.JobIsSentToMYOBColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Date. It follows the same pattern as JobIsSentToMYOB, so a stored DBNull
        ''' becomes a StrongTypingException instead of a default date.
        ''' </summary>
        Public Property JobSentToMYOBDate() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobSentToMYOBDateColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobSentToMYOBDate' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.m_dtiJob.JobSentToMYOBDateColumn) = value
            End Set
        End Property

        Public Function IsJobSentToMYOBDateNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobSentToMYOBDateColumn)
        End Function

        Public Sub SetJobSentToMYOBDateNull()
            Me(Me.m_dtiJob.JobSentToMYOBDateColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Even for a String, converting DBNull fails, so the getter throws here rather than
        ''' returning Nothing or an empty string.
        ''' </summary>
        Public Property JobAdditionalNote() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobAdditionalNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobAdditionalNote' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobAdditionalNoteColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Lets callers tell a missing note (DBNull) apart from a stored empty string before they
        ''' read the property.
        ''' </summary>
        Public Function IsJobAdditionalNoteNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobAdditionalNoteColumn)
        End Function

        Public Sub SetJobAdditionalNoteNull()
            Me(Me.m_dtiJob.JobAdditionalNoteColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Boolean. JobIsProgress, JobIsPending and JobIsSignOff are three independent
        ''' columns, and nothing in this class keeps them consistent with one another.
        ''' </summary>
        Public Property JobIsProgress() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobIsProgressColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobIsProgress' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsProgressColumn) = value
            End Set
        End Property

        Public Function IsJobIsProgressNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobIsProgressColumn)
        End Function

        Public Sub SetJobIsProgressNull()
            Me(Me.m_dtiJob.JobIsProgressColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobIsPending() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobIsPendingColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobIsPending' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsPendingColumn) = value
            End Set
        End Property

        Public Function IsJobIsPendingNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobIsPendingColumn)
        End Function

        Public Sub SetJobIsPendingNull()
            Me(Me.m_dtiJob.JobIsPendingColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property JobIsSignOff() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobIsSignOffColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobIsSignOff' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtiJob.JobIsSignOffColumn) = value
            End Set
        End Property

        Public Function IsJobIsSignOffNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobIsSignOffColumn)
        End Function

        Public Sub SetJobIsSignOffNull()
            Me(Me.m_dtiJob.JobIsSignOffColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable String, with the same DBNull handling as JobAdditionalNote.
        ''' </summary>
        Public Property JobOrderNumber() As String
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobOrderNumberColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobOrderNumber' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtiJob.JobOrderNumberColumn) = value
            End Set
        End Property

        Public Function IsJobOrderNumberNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobOrderNumberColumn)
        End Function

        Public Sub SetJobOrderNumberNull()
            Me(Me.m_dtiJob.JobOrderNumberColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Decimal. A stored DBNull makes the getter throw instead of returning zero, so
        ''' zero and "no price" stay distinct.
        ''' </summary>
        Public Property JobQuotedPrice() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtiJob.JobQuotedPriceColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'JobQuotedPrice' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.m_dtiJob.JobQuotedPriceColumn) = value
            End Set
        End Property

        Public Function IsJobQuotedPriceNull() As Boolean
            Return Me.IsNull(Me.m_dtiJob.JobQuotedPriceColumn)
        End Function

        ''' <summary>
        ''' Clears the price to DBNull, after which IsJobQuotedPriceNull returns True.
        ''' </summary>
        Public Sub SetJobQuotedPriceNull()
            Me(Me.m_dtiJob.JobQuotedPriceColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event data for the typed events: the affected row, already cast to clsDriJob, and the action
    ''' that triggered the event.
    ''' </summary>
    Friend Class clsDtiJobRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDriJob

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Created by the table's On... overrides from the base event's Row and Action. Both values
        ''' are fixed at construction.
        ''' </summary>
        Public Sub New(ByVal row As clsDriJob, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDriJob
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The DataRowAction reported by the base table. For example, it is Add for rows added
        ''' through AddiJobRow and Delete for the delete notifications.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
