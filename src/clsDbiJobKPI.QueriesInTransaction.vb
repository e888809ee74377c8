' Reads rows of the iJobKPI table into typed rows, typed tables and typed data sets, running every
' query on a connection and transaction supplied by the caller, so a read sees changes made
' earlier in that same transaction. Each method builds the same eleven-column SELECT. Depending on
' the overload, it adds a WHERE clause built either from a JobKPIID key or from caller-supplied
' SqlParameter objects, and an ORDER BY that first passes through GetSafeOrderBy. Commands and
' adapters are created and disposed within each call. No method commits, rolls back or disposes
' the caller's connection or transaction. Failures other than thread aborts come back as an
' ApplicationException whose inner exception is the original error.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework
Imports CyrofenInventoryBusinessFramework.clsDirSQLTable

Partial NotInheritable Class clsDbiJobKPI
    ''' <summary>
    ''' Looks up rows by JobKPIID and returns the first one, or Nothing when no row has that key.
    ''' The row comes from a typed table that is filled and then disposed before returning. The
    ''' CType cast relies on that table holding clsDriJobKPI rows.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobKPIID As System.Guid) As clsDriJobKPI
        ' Starts as Nothing so that an empty result falls through unchanged to the final Return.
        Dim driJobKPI As clsDriJobKPI = Nothing
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dtiJobKPI As clsDtiJobKPI

        ' The outer Try spans SQL building, execution and cleanup, so an error at any of those
        ' steps reaches the wrapping Catch at the end.
        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI] " & _
                     "WHERE [JobKPIID] = @JobKPIID"

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            ' Each resource gets its own Try/Finally, nested in creation order. Every resource
            ' already created is therefore disposed, innermost first, even when a later step
            ' throws.
            Try

                ' Add key parameters.
                scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                ' The adapter takes the command as its SelectCommand, so the query runs with the
                ' caller's connection and transaction.
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' The table gets its own Finally here, unlike the other methods, because only
                    ' the row is handed back, not the table.
                    Try
                        ' SqlCommand requires that the transaction belong to scConnection. When
                        ' the connection has an open local transaction, that transaction must be
                        ' the one passed in. Otherwise execution throws and the error is wrapped
                        ' below.
                        sdaDataAdapter.Fill(dtiJobKPI)

                        ' Get data row.
                        If dtiJobKPI.Rows.Count > 0 Then driJobKPI = CType(dtiJobKPI.Rows(0), clsDriJobKPI)
                    Finally
                        ' driJobKPI is assigned before this cleanup runs, and nothing in the
                        ' cleanup resets it to Nothing.
                        If Not dtiJobKPI Is Nothing Then dtiJobKPI.Dispose()
                    End Try
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are instead of being wrapped. The runtime raises
            ' this exception again at the end of any Catch block, so wrapping it would not stop
            ' the abort.
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataRow: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data row.
        Return driJobKPI
    End Function


    ''' <summary>
    ''' Returns every row of iJobKPI. No ORDER BY is added, so row order is whatever the server
    ''' produces. An empty table gives an empty data table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' No parameters are involved, so the SQL text is fixed and only the connection and
        ' transaction vary between calls.
        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            ' Only the adapter and command are disposed on the way out. The filled table is
            ' returned to the caller, who owns it from then on.
            Try

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' If Fill throws, both Finally blocks still dispose the adapter and command
                    ' before the Catch wraps the error, and nothing is returned.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    ''' <summary>
    ''' The same full-table read as the parameterless GetDataTable, but sorted. strOrderBy is a
    ''' comma-separated list such as "JobKPIOrder, JobKPIDate DESC", which GetSafeOrderBy rebuilds
    ''' before it is appended. Errors, including a rejected sort string, carry the
    ''' "clsDbiJobKPI.GetDataTable" message prefix.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' GetSafeOrderBy is called while the SQL string is being built. A rejected sort string
        ' therefore stops the method before any command exists, and its ApplicationException is
        ' wrapped by the Catch below like any database failure.
        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI] " & _
                     "ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' Rows are added to the table in the order the server returns them, which is
                    ' the validated ORDER BY.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' The where list is filled from the parameters before any command is created, so a bad
        ' parameter name fails the call without touching the database.
        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                ' The '@' prefix is required because the same name serves both as the placeholder
                ' written into the SQL and as the source of the column name. The
                ' ApplicationException raised here is itself wrapped by the outer Catch.
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                ' Trim strips '@' from both ends of the name, so "@JobID" becomes the column
                ' [JobID]. The column comes from the name alone, so the name must match a column
                ' of iJobKPI or the server rejects the query.
                liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            ' The parameters are added only after the WHERE text is final. The caller's
            ' SqlParameter objects themselves are attached to this command.
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' Zero matches give an empty table, never Nothing.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' The parameter names are checked first and the sort string afterwards. When both are
        ' wrong, the error reported is therefore about the parameter.
        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                ' The first name without '@' stops the loop, so later parameters are never
                ' examined.
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Add order by.
            strSQL &= " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' The server filters with the WHERE before sorting, so only matching rows are
                    ' ordered.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' Each parameter's comparison operator is chosen while the where list is built, so the
        ' final SQL can mix LIKE and '=' conditions joined by AND.
        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A String value therefore gets LIKE even if the parameter was declared
                ' with another database type.
                If TypeOf pmParam.Value Is String Then
                    liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] LIKE " & pmParam.ParameterName)
                Else
                    ' Non-string values fall back to exact equality, just as in GetDataTable.
                    liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
                End If
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' Matches for several LIKE conditions must all hold, since every item is
                    ' joined with AND.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    ''' <summary>
    ''' Applies the same LIKE-or-equality filter as GetDataTableLike, followed by a validated ORDER
    ''' BY. A non-empty sort string is required, because GetSafeOrderBy rejects an empty one.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' Errors here carry the "clsDbiJobKPI.GetDataTable" message prefix, the same as the other
        ' table-returning overloads.
        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                ' Every String value goes through LIKE. To match text exactly, the caller must
                ' pass a value whose pattern characters are escaped or absent.
                If TypeOf pmParam.Value Is String Then
                    liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] LIKE " & pmParam.ParameterName)
                Else
                    liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
                End If
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Add order by.
            strSQL &= " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    ' Fill runs only after both the WHERE and the ORDER BY text are complete and
                    ' the parameters are attached.
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    ''' <summary>
    ''' Runs the same key lookup as GetDataRow but returns the whole filled table, which holds the
    ''' matching rows, or none when the key is absent. The table is not disposed here; the caller
    ''' owns it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobKPIID As System.Guid) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI] " & _
                     "WHERE [JobKPIID] = @JobKPIID"

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            ' AddWithValue infers the parameter type from the Guid, so @JobKPIID is sent as a
            ' uniqueidentifier.
            Try

                ' Add key parameters.
                scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    ''' <summary>
    ''' Performs the key lookup with an ORDER BY placed after the WHERE. The sort only changes the
    ''' result when more than one row matches the key.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobKPIID As System.Guid) As clsDtiJobKPI
        Dim dtiJobKPI As clsDtiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' Unlike the ParamArray overloads, the filter column is fixed in the SQL text, so only the
        ' sort string needs validation.
        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI] " & _
                     "WHERE [JobKPIID] = @JobKPIID " & _
                     "ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data table and fill.
                    dtiJobKPI = New clsDtiJobKPI
                    sdaDataAdapter.Fill(dtiJobKPI)
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataTable: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data table.
        Return dtiJobKPI
    End Function


    ''' <summary>
    ''' Fills a new clsDsiJobKPI with every row of iJobKPI. The name "iJobKPI" passed to Fill
    ''' selects, through the adapter's default mapping, the data set table that receives the rows.
    ''' If the data set has no table of that name, Fill adds a new one.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobKPI
        Dim dsiJobKPI As clsDsiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' Failures from this and the other data set methods carry the "clsDbiJobKPI.GetDataSet"
        ' message prefix.
        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data set and fill.
                    dsiJobKPI = New clsDsiJobKPI
                    ' An empty source table still leaves the data set in place with no rows
                    ' loaded, and that data set is returned rather than Nothing.
                    sdaDataAdapter.Fill(dsiJobKPI, "iJobKPI")
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data set.
        Return dsiJobKPI
    End Function


    ''' <summary>
    ''' The data set version of GetDataTableSort. The validated ORDER BY sets the order in which
    ''' rows are added to the data set's "iJobKPI" table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobKPI
        Dim dsiJobKPI As clsDsiJobKPI
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI] " & _
                     "ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data set and fill.
                    dsiJobKPI = New clsDsiJobKPI
                    ' Sort validation has already passed by this point, because GetSafeOrderBy ran
                    ' while the SQL string was built.
                    sdaDataAdapter.Fill(dsiJobKPI, "iJobKPI")
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data set.
        Return dsiJobKPI
    End Function


    ''' <summary>
    ''' Builds the same equality WHERE as the ParamArray GetDataTable and loads the result into the
    ''' data set's "iJobKPI" table. With zero parameters, every row is loaded.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
        Dim dsiJobKPI As clsDsiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                ' The prefix is checked before the name is turned into a column below. The first
                ' bad name fails the whole call.
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data set and fill.
                    dsiJobKPI = New clsDsiJobKPI
                    ' The caller's parameters are attached to the command before Fill, so each
                    ' placeholder in the WHERE has a value.
                    sdaDataAdapter.Fill(dsiJobKPI, "iJobKPI")
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data set.
        Return dsiJobKPI
    End Function


    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiJobKPI
        Dim dsiJobKPI As clsDsiJobKPI
        Dim liWhere As List(Of String)
        Dim pmParam As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            ' Initialize where list.
            liWhere = New List(Of String)

            ' Set command string.
            strSQL = "SELECT " & _
                     "[JobKPIID], " & _
                     "[JobKPIDate], " & _
                     "[JobKPIOrder], " & _
                     "[JobKPIDescription], " & _
                     "[ContactID], " & _
                     "[JobID], " & _
                     "[JobKPIDurationPercentage], " & _
                     "[JobKPICompletePercentage], " & _
                     "[JobKPIStartDate], " & _
                     "[JobKPILastCheckDate], " & _
                     "[JobKPIIsActive] " & _
                     "FROM [iJobKPI]"

            ' Add where items for each parameter.
            For Each pmParam In aspParams
                If Not pmParam.ParameterName.StartsWith("@") Then Throw _
                    New ApplicationException("Parameter name missing leading '@'. Parameter: " & pmParam.ParameterName)
                ' As elsewhere, Trim removes '@' from both ends, so the column name is whatever
                ' remains between them.
                liWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & pmParam.ParameterName)
            Next pmParam

            ' Check for parameters.
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")

            ' Add order by.
            strSQL &= " ORDER BY " & GetSafeOrderBy(strOrderBy)

            ' Get command object for database command.
            scCommand = New SqlCommand(strSQL, scConnection, stTransaction)
            Try

                ' Add key parameters.
                scCommand.Parameters.AddRange(aspParams)

                ' Get data adapter.
                sdaDataAdapter = New SqlDataAdapter(scCommand)
                Try

                    ' Create data set and fill.
                    dsiJobKPI = New clsDsiJobKPI
                    sdaDataAdapter.Fill(dsiJobKPI, "iJobKPI")
                Finally

                    ' Dispose of data adapter object.
                    If Not sdaDataAdapter Is Nothing Then sdaDataAdapter.Dispose()
                End Try
            Finally

                ' Dispose of command object.
                If Not scCommand Is Nothing Then scCommand.Dispose()
            End Try
        Catch excError As System.Threading.ThreadAbortException
            Throw
        Catch excError As Exception

            ' Wrap error and pass it on.
            Throw New ApplicationException("clsDbiJobKPI.GetDataSet: Error retrieving data " & _
                "from table ""iJobKPI"": " & excError.Message, excError)
        End Try

        ' Return data set.
        Return dsiJobKPI
    End Function


    ''' <summary>
    ''' Rebuilds the caller's sort string from validated pieces, so only listed column names and ASC
    ''' or DESC reach the SQL; anything else throws an ApplicationException that quotes the whole
    ''' input. For example, "jobkpidate desc, [iJobKPI].[JobID]" becomes "[jobkpidate] DESC,
    ''' [JobID]", while "JobID," or "JobID ASC, Foo" throw. An empty or Nothing string also throws,
    ''' because Split then yields one empty item.
    ''' </summary>
    Private Shared Function GetSafeOrderBy(ByVal strOrderBy As String) As String
        ' These names mirror the eleven columns of the SELECT. A column added to the query can
        ' only be sorted on once it is added here as well.
        Dim astrColumns As String() = {"JobKPIID", "JobKPIDate", "JobKPIOrder", "JobKPIDescription", "ContactID", "JobID", _
            "JobKPIDurationPercentage", "JobKPICompletePercentage", "JobKPIStartDate", "JobKPILastCheckDate", "JobKPIIsActive"}
        ' Collects one rebuilt "[column] direction" item for each comma-separated entry, in the
        ' caller's order.
        Dim liItems As New List(Of String)
        Dim strItem As String
        Dim astrWords As String()
        Dim strColumn As String
        Dim strDirection As String
        Dim strName As String
        Dim blnFound As Boolean

        ' Accept only known columns, each with an optional sort direction.
        For Each strItem In Split(strOrderBy, ",")
            ' Splitting on spaces and tabs with empty entries removed allows free padding. For
            ' example, "  JobID   DESC " gives exactly the two words "JobID" and "DESC".
            astrWords = strItem.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' A blank entry, from an empty string or a stray comma, yields zero words. Three or
            ' more words cannot be a column plus a direction. Both cases are rejected.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw _
                New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Brackets are removed wherever they occur, so "[JobID]" and "[iJobKPI].[JobID]" both
            ' reduce to plain text before the check. Brackets are added back when the item is
            ' rebuilt.
            strColumn = astrWords(0).Replace("[", "").Replace("]", "")
            ' 8 is the length of "iJobKPI.", so "iJobKPI.JobID" becomes "JobID". The prefix test
            ' ignores case. Any other qualifier stays attached and then fails the column check.
            If strColumn.StartsWith("iJobKPI.", StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring(8)
            blnFound = False
            For Each strName In astrColumns
                ' The match ignores case, and the loop keeps running after a match without
                ' changing the outcome. The caller's spelling, not the listed one, is what gets
                ' emitted.
                If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then blnFound = True
            Next strName
            ' Any unlisted name, such as "Foo" or "JobKPIDate2", rejects the whole string rather
            ' than just dropping that entry.
            If Not blnFound Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' Reset for each entry, so a direction given on one entry never carries over to the
            ' next.
            strDirection = ""
            If astrWords.Length = 2 Then
                ' Upper-casing accepts "desc" or "Desc" and emits them as "DESC".
                strDirection = astrWords(1).ToUpperInvariant()
                ' Only the two standard directions are allowed, so words such as "DESCENDING" or a
                ' NULLS clause are rejected.
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw _
                    New ApplicationException("Invalid sort order: " & strOrderBy)
                ' The leading space separates the direction from the closing bracket, as in
                ' "[JobID] DESC". An entry with no direction keeps the server's default ascending
                ' order.
                strDirection = " " & strDirection
            End If
            ' Rebracketing the validated name keeps it a single identifier in the generated ORDER
            ' BY.
            liItems.Add("[" & strColumn & "]" & strDirection)
        Next strItem

        ' Every entry either adds an item or throws, and Split always returns at least one entry,
        ' so the returned list is never empty and the ORDER BY always has a column.
        Return Join(liItems.ToArray, ", ")
    End Function

End Class
