' Defines a typed DataTable for logged errors with five fixed columns: a required Guid ID, a date
' and three strings. The parameterless constructor builds the schema through InitClass inside
' BeginInit/EndInit. InitClass also caches each column in a private field, and the column
' properties return those fields. Any path that produces the columns without InitClass, such as
' Clone, must then call InitVars to rebind the fields by column name. Rows the table creates are
' built through NewRowFromBuilder as clsDrxLoggingError.
Partial Friend NotInheritable Class clsDbxLoggingError

    Partial Friend Class clsDtxLoggingError

        ''' <summary>
        ''' Cached references to this table's own columns. InitClass or InitVars sets them. After
        ''' the copying constructor alone they stay Nothing until InitVars runs.
        ''' </summary>
        Private m_dcLoggingErrorID As Global.System.Data.DataColumn
        Private m_dcLoggingErrorDate As Global.System.Data.DataColumn
        Private m_dcLoggingErrorMessage As Global.System.Data.DataColumn
        Private m_dcLoggingErrorFunction As Global.System.Data.DataColumn
        Private m_dcLoggingErrorMachine As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "xLoggingError"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies only table-level settings from table, not its columns or rows, and does not call
        ''' InitClass. CaseSensitive, Locale and Namespace are copied only when they differ from
        ''' table.DataSet. For example, a table with Locale fr-FR in an en-US DataSet passes fr-FR
        ''' on, while matching cultures leave this table's own Locale untouched. table must belong
        ''' to a DataSet, because each comparison dereferences table.DataSet.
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

        Public ReadOnly Property LoggingErrorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLoggingErrorID
            End Get
        End Property

        Public ReadOnly Property LoggingErrorDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLoggingErrorDate
            End Get
        End Property

        Public ReadOnly Property LoggingErrorMessageColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLoggingErrorMessage
            End Get
        End Property

        Public ReadOnly Property LoggingErrorFunctionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLoggingErrorFunction
            End Get
        End Property

        Public ReadOnly Property LoggingErrorMachineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcLoggingErrorMachine
            End Get
        End Property

        ''' <summary>
        ''' The base Clone copies the schema into a new instance obtained from CreateInstance.
        ''' InitVars then makes the clone's column properties return the clone's own columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtxLoggingError = CType(MyBase.Clone, clsDtxLoggingError)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning the typed class means base operations that create a new table, such as Clone,
        ''' produce a clsDtxLoggingError rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtxLoggingError
        End Function

        ''' <summary>
        ''' Looks each column up by name in the current Columns collection. A name that is absent
        ''' leaves its field Nothing instead of throwing.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcLoggingErrorID = MyBase.Columns("LoggingErrorID")
            Me.m_dcLoggingErrorDate = MyBase.Columns("LoggingErrorDate")
            Me.m_dcLoggingErrorMessage = MyBase.Columns("LoggingErrorMessage")
            Me.m_dcLoggingErrorFunction = MyBase.Columns("LoggingErrorFunction")
            Me.m_dcLoggingErrorMachine = MyBase.Columns("LoggingErrorMachine")
        End Sub

        ''' <summary>
        ''' Adds the columns in a fixed order, so their ordinals run from 0 for LoggingErrorID to 4
        ''' for LoggingErrorMachine. Only the ID column rejects DBNull.
        ''' </summary>
        Private Sub InitClass()
            Me.m_dcLoggingErrorID = New Global.System.Data.DataColumn("LoggingErrorID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcLoggingErrorID.AllowDBNull = False
            MyBase.Columns.Add(Me.m_dcLoggingErrorID)
            Me.m_dcLoggingErrorDate = New Global.System.Data.DataColumn("LoggingErrorDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLoggingErrorDate)
            Me.m_dcLoggingErrorMessage = New Global.System.Data.DataColumn("LoggingErrorMessage", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLoggingErrorMessage)
            Me.m_dcLoggingErrorFunction = New Global.System.Data.DataColumn("LoggingErrorFunction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLoggingErrorFunction)
            Me.m_dcLoggingErrorMachine = New Global.System.Data.DataColumn("LoggingErrorMachine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.m_dcLoggingErrorMachine)
        End Sub

        ''' <summary>
        ''' The base table calls this whenever it builds a row, so NewRow and loaded rows are
        ''' instances of clsDrxLoggingError.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxLoggingError(builder)
        End Function

    End Class

End Class
