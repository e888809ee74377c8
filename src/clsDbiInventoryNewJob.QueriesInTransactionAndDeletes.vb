' Runs SQL against table iInventoryNewJob on SQL Server: reads that fill a strongly typed
' DataTable or DataSet, and deletes by ID. Every read takes the caller's connection and
' transaction, so it sees work that transaction has not yet committed. Each read builds the same
' eight-column SELECT, then adds a WHERE on the ID or a WHERE built from caller parameters whose
' names double as column names. The Sort variants then add an ORDER BY that CheckOrderBy must
' accept first. One Delete opens its own connection from the application connection string, and
' the other uses a connection the caller has already opened; failures other than thread aborts
' surface as ApplicationException with the original kept as the inner exception.
#Region " Imports "

Imports System.Data.Sql
Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiInventoryNewJob

#Region " Methods "

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryNewJobID As Long) _
    As clsDtiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed data table containing records in table "iInventoryNewJob".
    ' ----------------------------------------------------------------------
        Try
            ' Naming the eight columns instead of using SELECT * keeps the shape and order of the
            ' result fixed even if the table later gains columns.
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            ' The command is tied to the caller's transaction. While a local transaction is open
            ' on the connection, SqlClient runs a command only if this argument is that same
            ' transaction; Nothing works only when no transaction is open.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long, so the ID is sent as a bigint
                ' parameter value and is never spliced into the SQL text. Example: ID 42 runs the
                ' query with @InventoryNewJobID = 42.
                scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtiInventoryNewJob
                    ' Fill opens the connection itself if it is closed and closes it again
                    ' afterwards, but leaves an already open connection open. The rows land
                    ' directly in the typed table, and an ID with no match gives an empty table,
                    ' not an error.
                    daAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so the wrapper below does not disguise them
            ' as data errors.
            Throw
        Catch excError As Exception
            ' Any other failure, whether from the connection, the SQL or the Fill, is rewrapped
            ' with a context prefix and the table name. The original exception stays available as
            ' InnerException for callers that need the provider's details.
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryNewJobID As Long) _
    As clsDtiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed data table containing records in table "iInventoryNewJob".
    ' ----------------------------------------------------------------------
        Try
            ' Same query and filter as GetDataTable, with a caller-chosen sort appended after the
            ' WHERE.
            Dim strSQL As String
            ' CheckOrderBy runs while the string is being built, so a rejected sort throws before
            ' any command is created. That ApplicationException is then caught by the general
            ' handler below and wrapped a second time.
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID ORDER BY " & CheckOrderBy(strOrderBy)

            ' The caller's transaction is attached here just as in GetDataTable, so the sorted
            ' read sees the same uncommitted rows.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dt As New clsDtiInventoryNewJob
                    ' The ORDER BY only affects the order in which rows are added to the typed
                    ' table; the set of rows is the same as in GetDataTable.
                    daAdapter.Fill(dt)
                    Return dt
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataTable: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob".
    ' ----------------------------------------------------------------------
        Try
            ' This overload has no filter at all, so the whole table is read into memory in one
            ' Fill.
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"

            ' Passing the transaction lets this full read run on a connection that is in the
            ' middle of inserts or updates, without SqlClient rejecting the command.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    ' Fill with a table name puts the rows into the DataSet table named
                    ' iInventoryNewJob, creating that table if the DataSet lacks one. Callers must
                    ' look the rows up under this exact name.
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob", with a specific sort order.
    ' ----------------------------------------------------------------------
        Try
            ' Same full-table read as the parameterless GetDataSet, ordered by a caller-supplied
            ' sort.
            Dim strSQL As String
            ' The sort text is appended exactly as given once CheckOrderBy accepts it. Example:
            ' "InventoryNewJobDate DESC" yields "... FROM [iInventoryNewJob] ORDER BY
            ' InventoryNewJobDate DESC".
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    ' The rows keep the database's sorted order as they are added to the
                    ' iInventoryNewJob table of the DataSet.
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob" which match the specified array of SQL Parameters.
    ' ----------------------------------------------------------------------
        Try
            ' lstWhere holds one condition per parameter. The conditions are joined with AND, so a
            ' row is returned only if it satisfies every one of them.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                ' The leading @ is required because each name is used twice, once as the SQL
                ' placeholder and once, without the @, as the column name. A name such as
                ' "InventoryNewJobSite" stops the call here, and the outer handler wraps this
                ' exception again.
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                ' Trim strips @ from both ends of the name. Example: a parameter
                ' "@InventoryNewJobSite" with value "North" adds "[InventoryNewJobSite] =
                ' @InventoryNewJobSite", and "North" travels only as a parameter value.
                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next
            ' With no parameters the list stays empty and no WHERE is added, so the call returns
            ' the whole table, just like the parameterless overload.
            If lstWhere.Count > 0 Then
                ' Example: parameters @InventoryNewJobSite and @InventoryNewJobNo give " WHERE
                ' [InventoryNewJobSite] = @InventoryNewJobSite AND [InventoryNewJobNo] =
                ' @InventoryNewJobNo".
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Query records
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's own parameter objects are attached to the command. Their names
                ' match the placeholders written into the WHERE above because the text was built
                ' from those same names.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob" which match the specified array of SQL Parameters, with a specific sort order.
    ' ----------------------------------------------------------------------
        Try
            ' Same as the parameter overload of GetDataSet, with an ORDER BY added as the last
            ' clause.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                ' The @ check runs before any SQL is sent, so a badly named parameter fails
                ' without touching the database.
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                ' Each parameter becomes one equality test on the column whose name is the
                ' parameter name without its @.
                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then
                ' An empty parameter list again means no WHERE, so this call then sorts the whole
                ' table.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' In SQL the ORDER BY must follow the WHERE, so it is appended only after the
            ' conditions have been joined in. Example: one site parameter and sort
            ' "InventoryNewJobNo" give "... WHERE [InventoryNewJobSite] = @InventoryNewJobSite
            ' ORDER BY InventoryNewJobNo".
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' Query records
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters go onto the command only after the full text, sort included, has
                ' been built and checked.
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSetLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob" which partially match the specified array of SQL Parameters.
    ' ----------------------------------------------------------------------
        Try
            ' Partial-match read: string parameters are compared with LIKE, and all other
            ' parameters with equality.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                ' The same @ rule as the exact-match overloads applies, since the name again
                ' serves as both placeholder and column name.
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                ' Only values typed as String get LIKE, so the caller must put any wildcards in
                ' the value itself. Every other value type, such as a Long or a Date, still uses
                ' equality.
                If TypeOf pParam.Value Is String Then
                    ' Example: @InventoryNewJobLocation with value "Bay%" gives
                    ' "[InventoryNewJobLocation] LIKE @InventoryNewJobLocation" and matches "Bay
                    ' 1" and "Bay 12". The value "Bay" with no wildcard matches only "Bay" itself.
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE, so the result is the whole table, as in the
            ' other overloads.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing all records in table "iInventoryNewJob" which partially match the specified array of SQL Parameters, with a specific sort order.
    ' ----------------------------------------------------------------------
        Try
            ' Combines the LIKE/equality filter of GetDataSetLike with a checked sort.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                ' Example mixing types: @InventoryNewJobSite "N%" and @InventoryNewJobID 7 give
                ' "[InventoryNewJobSite] LIKE @InventoryNewJobSite AND [InventoryNewJobID] =
                ' @InventoryNewJobID".
                If TypeOf pParam.Value Is String Then
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If
            ' The sort text is checked by CheckOrderBy here, after the filter is complete. A
            ' rejected sort throws before the command is built.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetDataSet( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryNewJobID As Long) As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return a strongly typed DataSet containing a single record in table "iInventoryNewJob".
    ' ----------------------------------------------------------------------
        Try
            ' Same ID filter as GetDataTable, but the rows go into the iInventoryNewJob table of a
            ' typed DataSet instead of a standalone typed table.
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' An ID with no matching row leaves the DataSet table empty; no exception is
                ' raised.
                scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetDataSet: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal lngInventoryNewJobID As Long) As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return the record in table "iInventoryNewJob" which matches the specified primary key in a strongly typed DataSet.
    ' ----------------------------------------------------------------------
        Try
            ' Same SQL, parameter and Fill as the ID overload of GetDataSet; only the prefix of
            ' the wrapped error message differs.
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The ID is passed as a bigint parameter, the same way as in every other ID-based
                ' read in this class.
                scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetRecord: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return the first record in table "iInventoryNewJob" which matches the specified SQL Parameters in a strongly typed DataSet.
    ' ----------------------------------------------------------------------
        Try
            ' The filter is built as in the parameter overload of GetDataSet: one equality per
            ' parameter, joined with AND.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                ' As in the other parameter overloads, a name without @ is rejected before the
                ' query runs.
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
            Next
            ' No parameters means no WHERE clause, so the whole table is read.
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    ' The matching rows are filled into the iInventoryNewJob table of the returned
                    ' DataSet.
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetRecord: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
    As clsDsiInventoryNewJob
    ' ----------------------------------------------------------------------
    ' Return the first record in table "iInventoryNewJob" which partially matches the specified SQL Parameters in a strongly typed DataSet.
    ' ----------------------------------------------------------------------
        Try
            ' The filter is built as in GetDataSetLike: LIKE for String values and equality for
            ' all other values.
            Dim lstWhere As New Generic.List(Of String)
            Dim pParam As SqlParameter
            Dim strSQL As String
            strSQL = _
                "SELECT " & _
                "[InventoryNewJobID], " & _
                "[InventoryNewJobDate], " & _
                "[InventoryNewJobUserName], " & _
                "[InventoryNewJobNo], " & _
                "[InventoryNewJobSite], " & _
                "[InventoryNewJobLocation], " & _
                "[InventoryNewJobStartDate], " & _
                "[InventoryNewJobFinishDate] " & _
                "FROM [iInventoryNewJob]"
            ' Validate SQL Parameters
            For Each pParam In aspParams
                If Not pParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
                ' A String value such as "%Yard" gives a LIKE test. A numeric or date value gives
                ' an equality test on its column.
                If TypeOf pParam.Value Is String Then
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
                Else
                    lstWhere.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim ds As New clsDsiInventoryNewJob
                    ' The matching rows end up in the iInventoryNewJob table of the returned
                    ' DataSet, as with the other reads.
                    daAdapter.Fill(ds, "iInventoryNewJob")
                    Return ds
                End Using
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.GetRecord: " & _
                "Error retrieving data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Function

    ' ----------------------------------------------------------------------
    Friend Shared Sub Delete(ByVal lngInventoryNewJobID As Long)
    ' ----------------------------------------------------------------------
    ' Delete a single record in table "iInventoryNewJob" using a supplied primary key.
    ' ----------------------------------------------------------------------
        Try
            Dim strSQL As String
            ' The ID is passed as a parameter here too, so the DELETE text never contains caller
            ' data.
            strSQL = _
                "DELETE FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            ' The connection is opened from ApplicationVariables.gConnectionString, so this delete
            ' runs outside any caller transaction and commits on its own as soon as it succeeds.
            Using cnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' ExecuteNonQuery does not open the connection the way Fill does, so Open must
                ' come before the command runs.
                cnConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, cnConnection)
                    scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                    ' The affected-row count is ignored, so an ID that matches no row deletes
                    ' nothing and raises no error.
                    scCommand.ExecuteNonQuery()
                End Using
                ' End Using would close the connection anyway when it disposes it; the explicit
                ' Close just ends it before that point.
                cnConnection.Close()
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.Delete: " & _
                "Error deleting data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Sub

    ' ----------------------------------------------------------------------
    Friend Shared Sub Delete( _
        ByVal scConnection As SqlConnection, _
        ByVal lngInventoryNewJobID As Long)
    ' ----------------------------------------------------------------------
    ' Delete a single record in table "iInventoryNewJob" using a supplied primary key.
    ' ----------------------------------------------------------------------
        Try
            Dim strSQL As String
            strSQL = _
                "DELETE FROM [iInventoryNewJob] " & _
                "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            ' This overload runs on the caller's connection, which must already be open. It does
            ' not open or close the connection, and it passes no transaction to the command.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                ' The affected-row count is not checked here either, so deleting a missing ID
                ' succeeds silently.
                scCommand.ExecuteNonQuery()
            End Using
        Catch thrdException As Threading.ThreadAbortException
            Throw
        Catch excError As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryNewJob.Delete: " & _
                "Error deleting data from table ""iInventoryNewJob"": " & _
                excError.Message, excError)
        End Try
    End Sub

    ' ----------------------------------------------------------------------
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
    ' ----------------------------------------------------------------------
    ' Accept only columns of table "iInventoryNewJob", each optionally followed by ASC or DESC.
    ' ----------------------------------------------------------------------
        Dim astrColumns() As String = { _
            "InventoryNewJobID", "InventoryNewJobDate", "InventoryNewJobUserName", "InventoryNewJobNo", _
            "InventoryNewJobSite", "InventoryNewJobLocation", "InventoryNewJobStartDate", "InventoryNewJobFinishDate"}
        ' If turns Nothing into an empty string, which splits into one empty term that is rejected
        ' below, so a null or empty sort always throws. Each comma-separated term is checked on
        ' its own, so a trailing comma such as "InventoryNewJobNo," leaves an empty last term and
        ' also throws.
        For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed gives the
            ' column token and an optional direction. Example: " InventoryNewJobDate  desc"
            ' becomes {"InventoryNewJobDate", "desc"}.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must have one or two tokens, and a second token must be ASC or DESC in any
            ' letter case. "InventoryNewJobNo DESC NULLS" has three tokens and "InventoryNewJobNo
            ' DOWN" has a wrong direction, so both fail.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 OrElse _
                (astrParts.Length = 2 AndAlso _
                 Not String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) AndAlso _
                 Not String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Only the first token names the column. The prefix and brackets are stripped from
            ' this copy, while the caller's text is what gets returned.
            Dim strColumn As String = astrParts(0)
            ' Both the bracketed and plain table prefixes are accepted, compared without regard to
            ' case. Example: "[iInventoryNewJob].[InventoryNewJobNo]" becomes
            ' "[InventoryNewJobNo]".
            For Each strPrefix As String In New String() {"[iInventoryNewJob].", "iInventoryNewJob."}
                If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strColumn.Substring(strPrefix.Length)
                End If
            Next
            ' Only a fully bracketed name longer than "[]" loses its brackets.
            ' "[InventoryNewJobNo]" becomes "InventoryNewJobNo", while "[]" or
            ' "[InventoryNewJobNo" stay as they are and then fail the column match.
            If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strName As String = strColumn
            ' The name is matched case-insensitively against the eight columns the queries select.
            ' Anything else, such as a function call, a position like "1" or another table's
            ' column, throws.
            If Not Array.Exists(astrColumns, Function(c) String.Equals(c, strName, StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The original string, not the cleaned tokens, goes into the SQL, and it is returned only
        ' after every term has passed. Example: "iInventoryNewJob.InventoryNewJobSite,
        ' InventoryNewJobDate DESC" passes and is appended verbatim.
        Return strOrderBy
    End Function

#End Region

End Class
