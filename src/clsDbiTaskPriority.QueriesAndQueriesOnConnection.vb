' Reads the iTaskPriority table into typed ADO.NET objects: most functions fill a whole
' clsDsiTaskPriority dataset, while the two GetDataRow overloads fill a clsDtiTaskPriority table
' and hand back its first row. Every query selects the same three columns. The filter comes from
' one of three places: a SqlParameter array whose names double as column names and are joined with
' AND, a single Guid key, or nothing at all. Some functions also append ORDER BY text that must
' first pass a character-class regex. The dataset functions open and dispose their own connection
' from ApplicationVariables.gConnectionString, whereas GetDataRow runs on a connection the caller
' owns. All functions are Shared, keep no state between calls, and rethrow every failure other
' than a thread abort as an ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTaskPriority

    '*************************************************************************
    '**  GetDataSetSort - Returns the entire table in a clsDsiTaskPriority
    '**                   data set / schema object, sorted by strOrderBy.
    '*************************************************************************
    Friend Shared Function GetDataSetSort( _
                                            ByVal strOrderBy As String _
                                         ) As clsDsiTaskPriority

        ' Stays Nothing only when an exception is thrown, and in that case the function leaves by
        ' rethrowing. A normal return therefore always carries a dataset, possibly with zero rows.
        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try
            ' Appending "" turns a Nothing argument into an empty string, so the regex always has
            ' a value to test. Only letters, digits, underscores, brackets, whitespace, commas and
            ' dots pass. "[TaskPriorityOrder] DESC, [TaskPriorityDescription]" is accepted, while
            ' any quote, semicolon, dash or parenthesis is refused. The ArgumentException is
            ' raised inside the Try, so it reaches the caller wrapped in an ApplicationException.
            ' An empty string passes the check but leaves the statement ending in "ORDER BY ",
            ' which the server rejects.
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)

            Dim strSQLSelect As String
            ' The sort text is spliced in verbatim because SQL Server cannot take a column list
            ' for ORDER BY as a parameter. The regex above is the only gate on what gets appended.
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] ORDER BY " & strOrderBy

            ' Using disposes the connection even when Open or Fill throws; the explicit Close
            ' further down runs only on the success path.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    ' The adapter uses the command as its SelectCommand. Fill executes it and
                    ' reads every row before returning, so nothing still depends on the connection
                    ' once this block ends.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        ' Fill maps the result set onto the table named "iTaskPriority" inside the
                        ' dataset and adds it if the dataset has none. When no rows match, that
                        ' table is simply left empty.
                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                ' The filled dataset holds its own copy of the rows, so it stays usable after the
                ' connection is closed here and disposed by the Using.
                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            ' A thread abort is rethrown unchanged, so callers still see a ThreadAbortException
            ' rather than the ApplicationException built by the next handler.
            Throw

        Catch ex As Exception
            ' Every other failure is wrapped here, including the sort-order ArgumentException,
            ' connection errors and SQL errors. The new message names the table, and the original
            ' exception is kept as InnerException.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSet - Returns a clsDsiTaskPriority data set / schema object
    '**               based on the passed WHERE clause parameters specified
    '**               in aspParams.
    '*************************************************************************
    Friend Shared Function GetDataSet( _
                                        ByVal ParamArray aspParams() As SqlParameter _
                                     ) As clsDsiTaskPriority

        ' Assigned only just before Fill, so a failure while building the SQL or opening the
        ' connection never produces a half-built dataset.
        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            ' Collects one "[column] = @column" fragment per parameter. The fragments are ANDed,
            ' so each extra parameter narrows the result further.
            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                ' The "@" prefix is required because the same name is used twice: stripped as the
                ' column name and intact as the placeholder that binds to the parameter. A bare
                ' "TaskPriorityOrder" would otherwise yield a placeholder that matches no bound
                ' parameter.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim removes "@" from both ends, so "@TaskPriorityOrder" becomes
                ' "[TaskPriorityOrder] = @TaskPriorityOrder". The column name is taken straight
                ' from the parameter name. A name that is not a column of iTaskPriority reaches
                ' the server, fails there, and comes back wrapped as an ApplicationException.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                ' With @TaskPriorityOrder and @TaskPriorityDescription the statement ends "WHERE
                ' [TaskPriorityOrder] = @TaskPriorityOrder AND [TaskPriorityDescription] =
                ' @TaskPriorityDescription". With an empty array no WHERE is added and the whole
                ' table is returned.
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    ' The caller's SqlParameter objects are attached as they are, so their
                    ' declared types, sizes and values drive the comparison. A parameter whose
                    ' Value is DBNull is compared with "=". Under SQL Server's default null
                    ' handling it therefore matches no rows.
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSetSort - Returns a clsDsiTaskPriority data set / schema object
    '**                   based on the passed WHERE clause parameters specified
    '**                   in aspParams, sorted by strOrderBy.
    '*************************************************************************
    Friend Shared Function GetDataSetSort( _
                                            ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlParameter _
                                         ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try
            ' Runs the same check as the whole-table sort, before any SQL is built. A rejected
            ' order fails without a connection ever being opened.
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)

            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            ' ORDER BY is appended after the WHERE clause, as SQL requires. For example,
            ' @TaskPriorityOrder with strOrderBy "TaskPriorityDescription" gives "... WHERE
            ' [TaskPriorityOrder] = @TaskPriorityOrder ORDER BY TaskPriorityDescription".
            strSQLSelect &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSetLike - Returns a clsDsiTaskPriority data set / schema object
    '**                   based on the passed WHERE clause parameters specified
    '**                   in aspParams.
    '*************************************************************************
    Friend Shared Function GetDataSetLike( _
                                            ByVal ParamArray aspParams() As SqlParameter _
                                         ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The operator is chosen per parameter from the runtime type of its Value, and
                ' only a String switches to LIKE. The caller must put any % or _ wildcards inside
                ' the value itself. A Value of Nothing or DBNull is not a String, so it falls
                ' through to "=".
                If TypeOf spParam.Value Is String Then
                    ' With @TaskPriorityDescription set to "Low%" this adds
                    ' "[TaskPriorityDescription] LIKE @TaskPriorityDescription", matching every
                    ' description that starts with "Low". A string with no wildcard characters
                    ' behaves like an equality test.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else
                    ' Guids, numbers and other non-string values keep exact equality. One call can
                    ' therefore combine a text pattern with a key or number filter.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                ' Pattern and equality fragments are ANDed alike, so a row must satisfy every one
                ' of them at once.
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSetLikeSort - Returns a clsDsiTaskPriority data set / schema 
    '**                       object based on the passed WHERE clause params
    '**                       specified in aspParams.
    '*************************************************************************
    Friend Shared Function GetDataSetLikeSort( _
                                                ByVal strOrderBy As String, _
                                                ByVal ParamArray aspParams() As SqlParameter _
                                             ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try
            ' Validated before the LIKE clauses are built, exactly as in the other sort functions.
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)

            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Uses the same String-means-LIKE rule as GetDataSetLike; only the trailing ORDER
                ' BY differs.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If
            ' With @TaskPriorityDescription = "Low%" and strOrderBy "TaskPriorityOrder", the
            ' statement ends "WHERE [TaskPriorityDescription] LIKE @TaskPriorityDescription ORDER
            ' BY TaskPriorityOrder".
            strSQLSelect &= " ORDER BY " & strOrderBy

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSet - Returns a clsDsiTaskPriority data set / schema object
    '**               based on the passed primary key fields specified
    '*************************************************************************
    Friend Shared Function GetDataSet( _
                                            ByVal guidiTaskPriorityID As Guid _
                                        ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            'Build our strSQLSelect statement with parameter place holders
            Dim strSQLSelect As String
            ' The key is bound through a parameter rather than concatenated, so the Guid needs no
            ' validation. A Guid that matches no row yields an empty dataset, not Nothing and not
            ' an error.
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    ' AddWithValue infers the parameter type from the Guid, sending it as
                    ' uniqueidentifier. Guid.Empty gets no special handling and is queried like
                    ' any other value.
                    scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection


        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        ' A successful call returns a dataset even when the key is absent. Check the row count of
        ' its iTaskPriority table rather than comparing the result with Nothing.
        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataSetSort - Returns a clsDsiTaskPriority data set / schema object
    '**                   based on the passed primary key fields specified
    '*************************************************************************
    Friend Shared Function GetDataSetSort( _
                                                    ByVal strOrderBy As String, _
                                                    ByVal guidiTaskPriorityID As Guid _
                                                 ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try
            ' Checked before the statement is built, so a rejected order never reaches the server.
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)

            'Build our strSQLSelect statement with parameter place holders
            Dim strSQLSelect As String
            ' The ORDER BY follows the fixed key filter, e.g. "... WHERE [iTaskPriorityID] =
            ' @iTaskPriorityID ORDER BY TaskPriorityOrder DESC".
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID ORDER BY " & strOrderBy


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection


        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetDataSet: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetRecord - Returns a clsDsiTaskPriority data set / schema object 
    '**              based on the passed primary key fields specified
    '*************************************************************************
    Friend Shared Function GetRecord( _
                                        ByVal guidiTaskPriorityID As Guid _
                                    ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            'Build our strSQLSelect statement with parameter place holders
            Dim strSQLSelect As String
            ' Runs the same statement as the Guid overload of GetDataSet. The result is still a
            ' dataset whose iTaskPriority table holds zero or more rows, not a single row object.
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority] WHERE [iTaskPriorityID] = @iTaskPriorityID"


            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddWithValue("@iTaskPriorityID", guidiTaskPriorityID)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures here carry the GetRecord prefix in their message, which distinguishes them
            ' from GetDataSet failures.
            Throw New ApplicationException("clsDbiTaskPriority.GetRecord: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetRecord - Returns a clsDsiTaskPriority data set / schema object
    '**              based on the passed WHERE clause parameters specified
    '**              in aspParams.
    '*************************************************************************
    Friend Shared Function GetRecord( _
                                            ByVal ParamArray aspParams() As SqlParameter _
                                     ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Builds exactly the same equality filter as the parameter overload of GetDataSet;
                ' only the error message prefix differs.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetRecord: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetRecordLike - Returns a clsDsiTaskPriority data set / schema 
    '**                  object based on the passed WHERE clause parameters
    '**                  specified in aspParams.
    '*************************************************************************
    Friend Shared Function GetRecordLike( _
                                                    ByVal ParamArray aspParams() As SqlParameter _
                                                 ) As clsDsiTaskPriority

        Dim dsiTaskPriority As clsDsiTaskPriority = Nothing

        Try

            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Follows the same String-means-LIKE rule as GetDataSetLike. A wildcard in a
                ' string value can therefore return many rows, and nothing here limits the result
                ' to one.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQLSelect, scConnection)
                    scCommand.Parameters.AddRange(aspParams)

                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)
                        dsiTaskPriority = New clsDsiTaskPriority

                        sdaDataAdapter.Fill(dsiTaskPriority, "iTaskPriority")

                    End Using   'sdaDataAdapter
                End Using   'scCommand

                scConnection.Close()
            End Using   'scConnection

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskPriority.GetRecord: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        Return dsiTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataRow - Returns the first row of the table as a 
    '**               clsDriTaskPriority data row / schema object
    '*************************************************************************
    Friend Shared Function GetDataRow( _
                                                ByVal scConnection As SqlConnection _
                                             ) As clsDbiTaskPriority.clsDriTaskPriority

        ' Remains Nothing when the query returns no rows, so callers must test it before touching
        ' any column.
        Dim driTaskPriority As clsDbiTaskPriority.clsDriTaskPriority = Nothing

        Try
            Dim strSQLSelect As String
            ' No WHERE or ORDER BY is added, so every row is read into memory and only the first
            ' is kept. Which row comes first is whatever order the server happens to return.
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            ' The command runs on the caller's connection, which this function neither opens nor
            ' disposes. SqlDataAdapter.Fill opens a closed connection for the call and closes it
            ' again, and leaves an already open connection open.
            Using scSelectCommand As New SqlCommand(strSQLSelect, scConnection)
                Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)
                    ' Filled as a standalone typed table rather than through a dataset. The cast
                    ' below relies on this table's rows being clsDriTaskPriority instances.
                    Dim dtiTaskPriority As New clsDtiTaskPriority

                    Try
                        sdaDataAdapter.Fill(dtiTaskPriority)

                        If dtiTaskPriority.Rows.Count > 0 Then
                            ' Only Rows(0) is handed back; any further rows go away with the
                            ' table.
                            driTaskPriority = CType(dtiTaskPriority.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If

                    Finally
                        ' Runs whether or not Fill succeeded. A returned row still belongs to this
                        ' table, so its Table property refers to the disposed instance.
                        If Not dtiTaskPriority Is Nothing Then CType(dtiTaskPriority, IDisposable).Dispose()

                    End Try

                End Using   'sdaDataAdapter
            End Using   'scCommand

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            ' Wrapping here also covers a failed cast of the first row and problems with the
            ' caller's connection, such as one that is Nothing.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        'Return our data row / schema object to the calling routine
        Return driTaskPriority

    End Function

    '*************************************************************************
    '**  GetDataRow - Returns a clsDriTaskPriority data row / schema 
    '**               object based on the passed WHERE clause parameters
    '**               specified in aspParams
    '*************************************************************************
    Friend Shared Function GetDataRow( _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter _
                                             ) As clsDbiTaskPriority.clsDriTaskPriority

        Dim driTaskPriority As clsDbiTaskPriority.clsDriTaskPriority = Nothing

        Try
            ' Builds the same equality filter as the parameter overload of GetDataSet, but runs it
            ' on the caller's connection and keeps a single row.
            Dim lstWhereClauses As New List(Of String)
            Dim strSQLSelect As String
            strSQLSelect = "SELECT [iTaskPriorityID], [TaskPriorityOrder], [TaskPriorityDescription] FROM [iTaskPriority]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            'See if we need to add Where Clauses
            If lstWhereClauses.Count > 0 Then
                strSQLSelect &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scSelectCommand As New SqlCommand(strSQLSelect, scConnection)
                ' When several rows match, only the first returned one survives. Without an ORDER
                ' BY, which row that is depends on the server.
                scSelectCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)
                    Dim dtiTaskPriority As New clsDtiTaskPriority

                    Try
                        sdaDataAdapter.Fill(dtiTaskPriority)

                        If dtiTaskPriority.Rows.Count > 0 Then
                            driTaskPriority = CType(dtiTaskPriority.Rows(0), clsDbiTaskPriority.clsDriTaskPriority)
                        End If

                    Finally
                        If Not dtiTaskPriority Is Nothing Then CType(dtiTaskPriority, IDisposable).Dispose()

                    End Try

                End Using   'sdaDataAdapter
            End Using   'scCommand

        Catch thrException As ThreadAbortException
            Throw

        Catch ex As Exception
            ' Mirrors the parameterless overload: a thread abort passes through unchanged, and
            ' everything else is wrapped with the GetDataRow prefix.
            Throw New ApplicationException("clsDbiTaskPriority.GetDataRow: Error retrieving data from table ""iTaskPriority"": " & ex.Message, ex)

        End Try

        'Return our data row / schema object to the calling routine
        Return driTaskPriority

    End Function

End Class
