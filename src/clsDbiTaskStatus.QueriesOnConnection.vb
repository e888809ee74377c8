' Shared fetch helpers for the iTaskStatus table: each builds a SELECT over the same three
' columns, runs it through a SqlDataAdapter on the caller's connection, and returns a typed row,
' table (clsDtiTaskStatus) or dataset (clsDsiTaskStatus). Filters take one of two forms. One is a
' fixed GUID key. The other is a ParamArray of SqlParameters, where each name without its '@'
' becomes a column in an AND-joined WHERE clause; the Like variants compare string values with
' LIKE. Sort variants append caller text after ORDER BY only once CheckOrderBy has accepted it.
' Each method rethrows ThreadAbortException as is and wraps any other failure in an
' ApplicationException that keeps the original as InnerException.
Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbiTaskStatus

    '==========================
    '== Fetch
    '==========================

#Region " Fetch Methods "

    ' Returns a datarow based on the given parameters
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDriTaskStatus
        '
        Dim driReturn As clsDriTaskStatus = Nothing

        ' Everything from building the WHERE clause to the Fill sits inside this Try, so the '@'
        ' check below and any SQL error both end up wrapped by the general Catch.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' The column list matches the one used by every other fetch here, so the typed table
            ' is always filled with the same three columns.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]" & _
                    " FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' The parameter name does two jobs: it is the SQL placeholder, and with '@'
                ' trimmed it becomes the column name. So a name without the prefix cannot form a
                ' valid pair.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the caller receives it wrapped
                    ' once more by the general Catch, with this message as the inner exception.
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Only values whose runtime type is String get LIKE, so the caller can put % or _
                ' wildcards in the value. Integers, GUIDs, DBNull and Nothing all fall to the
                ' equality branch.
                If TypeOf spParam.Value Is String Then
                    ' Example: a parameter "@TaskStatusDescription" with value "Open%" yields
                    ' "[TaskStatusDescription] LIKE @TaskStatusDescription". Trim removes '@' from
                    ' both ends of the name.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Example: "@TaskStatusOrder" with Integer value 3 yields "[TaskStatusOrder] =
                    ' @TaskStatusOrder".
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' An empty ParamArray adds no WHERE, so the whole table is read. Two parameters give
            ' "WHERE [A] LIKE @A AND [B] = @B", so every condition must hold.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' The typed table is used only to receive the rows. The first row is cast and
                    ' kept in driReturn before this block ends.
                    Using dtiReturn As New clsDtiTaskStatus
                        daFetch.Fill(dtiReturn)
                        ' Only the first row is returned, and any other matches are dropped. With
                        ' no ORDER BY, this query does not fix which matching row comes first. No
                        ' match leaves driReturn as Nothing.
                        If dtiReturn.Rows.Count > 0 Then _
                            driReturn = CType( _
                                dtiReturn.Rows(0),  _
                                clsDbiTaskStatus.clsDriTaskStatus)
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being turned into
            ' an ApplicationException.
            Throw
        Catch ex As System.Exception
            ' All other failures, including connection, SQL and parameter-name errors, are wrapped
            ' with the table name in the message and the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataRow: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return driReturn
        '
    End Function

    ' Returns a datarow based on the given parameters
    Friend Shared Function GetDataRow( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                ByVal guidiTaskStatusID As System.Guid) _
            As clsDriTaskStatus
        '
        Dim driReturn As clsDriTaskStatus = Nothing

        ' Key lookup by iTaskStatusID; unlike the ParamArray variants, no WHERE clause is built at
        ' run time.
        Try
            ' The query text is fixed, and its single placeholder is filled by the parameter added
            ' below.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"
            ' AddWithValue infers the SQL type from the Guid argument, so the comparison is made
            ' against a uniqueidentifier value.
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' The row is taken from the table before this Using ends, as in
                    ' GetDataRowLike.
                    Using dtiReturn As New clsDtiTaskStatus
                        daFetch.Fill(dtiReturn)
                        ' If no row carries the given ID the method returns Nothing rather than
                        ' throwing, so callers must test for Nothing.
                        If dtiReturn.Rows.Count > 0 Then _
                                driReturn = CType( _
                                        dtiReturn.Rows(0),  _
                                        clsDbiTaskStatus.clsDriTaskStatus)
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataRow: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return driReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTable( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Unfiltered, unsorted read of the whole table.
        Try
            ' Without WHERE or ORDER BY, row order is whatever the server returns.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            ' The command and adapter are disposed on exit, but the filled table is not, because
            ' ownership passes to the caller.
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A new table is made on each call, so results from earlier calls are never
                    ' merged in. An empty table means no rows, not an error.
                    dtiReturn = New clsDtiTaskStatus
                    ' Fill opens the connection if it is closed and closes it again afterwards; an
                    ' already open connection is left open.
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Whole table, ordered by caller-supplied text.
        Try
            ' ORDER BY cannot take SQL parameters, so the text is concatenated. CheckOrderBy runs
            ' inside the Try, and its ArgumentException for a rejected sort arrives wrapped in an
            ' ApplicationException.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] ORDER BY " & CheckOrderBy(strOrderBy)
            ' Same command and adapter lifetime as the unsorted GetDataTable.
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    ' Rows arrive in the order given by the validated ORDER BY.
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Wrapping also covers sort expressions rejected by CheckOrderBy.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTable( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Exact-match filter built from the ParamArray, with no LIKE branch.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; the WHERE clause is appended only when parameters were passed.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs, and the rejection is wrapped
                ' by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Every value is compared with '=', whatever its type. A string such as "Open%" is
                ' matched literally and is not treated as a pattern.
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters, no WHERE is appended and all rows are returned.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Exact-match filter plus validated sort.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; WHERE and ORDER BY are appended in that order below.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Equality only, as in the unsorted ParamArray overload.
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The WHERE must come before ORDER BY, which is why the sort is appended only after
            ' this line.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)
            ' Example: with "@TaskStatusOrder" and sort "[TaskStatusOrder] DESC" the text becomes
            ' "... FROM [iTaskStatus] WHERE [TaskStatusOrder] = @TaskStatusOrder ORDER BY
            ' [TaskStatusOrder] DESC".
            strCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Table form of GetDataRowLike: every matching row is returned instead of only the first.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; the WHERE clause is appended only when parameters were passed.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Strings use LIKE so wildcards in the value work; all other values use '='.
                If TypeOf spParam.Value Is String Then
                    ' Example: "@TaskStatusDescription" = "%done" yields "[TaskStatusDescription]
                    ' LIKE @TaskStatusDescription", which matches descriptions ending in "done".
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, including DBNull and Nothing, take this equality form.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE is appended and all rows are returned.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on a command formed with the given parameters
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Pattern filter plus validated sort.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; WHERE and ORDER BY are appended in that order below.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' The runtime type of each value chooses LIKE (String) or '=' (anything else).
                If TypeOf spParam.Value Is String Then
                    ' String values become LIKE conditions.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' All other values become equality conditions.
                    asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE is appended and all rows are returned.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)
            ' The sort is appended last so it follows any WHERE clause. A rejected sort aborts the
            ' fetch before any SQL is sent.
            strCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on the given parameters
    Friend Shared Function GetDataTable( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal guidiTaskStatusID As System.Guid) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Table form of the key lookup: no match gives an empty table, not Nothing.
        Try
            ' Fixed query text with one placeholder.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"
            ' Same command and adapter lifetime as the other table fetches.
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Returns a datatable based on the given parameters
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal guidiTaskStatusID As System.Guid) _
            As clsDtiTaskStatus
        '
        Dim dtiReturn As clsDtiTaskStatus

        ' Key lookup with a validated sort appended to the fixed WHERE.
        Try
            ' CheckOrderBy runs while the string is built, so an invalid sort throws before the
            ' command exists.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID ORDER BY " & CheckOrderBy(strOrderBy)
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)
                ' Fill the datatable
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh table, owned by the caller once returned.
                    dtiReturn = New clsDtiTaskStatus
                    daFetch.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataTable: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dtiReturn
        '
    End Function

    ' Fills a dataset based on a command formed with the given parameters
    Friend Shared Function GetDataSet( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection) _
            As clsDsiTaskStatus
        '
        Dim dsiReturn As clsDsiTaskStatus

        ' Whole-table read into the typed dataset instead of a standalone table.
        Try
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            ' Command and adapter are disposed here; the dataset itself goes to the caller.
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                ' Fill the dataset
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A new dataset on each call, so no rows from earlier reads carry over.
                    dsiReturn = New clsDsiTaskStatus
                    ' The table name routes the rows into the dataset table called "iTaskStatus".
                    ' If the dataset had no such table, the adapter's default schema handling
                    ' would add one.
                    daFetch.Fill(dsiReturn, "iTaskStatus")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dsiReturn
        '
    End Function

    ' Fills a dataset based on a command formed with the given parameters
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection) _
            As clsDsiTaskStatus
        '
        Dim dsiReturn As clsDsiTaskStatus

        ' Dataset form of the sorted whole-table read.
        Try
            ' A sort rejected by CheckOrderBy surfaces wrapped by the Catch below.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] ORDER BY " & CheckOrderBy(strOrderBy)
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                ' Fill the dataset
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh dataset, owned by the caller once returned.
                    dsiReturn = New clsDsiTaskStatus
                    ' The rows go into the "iTaskStatus" table of the dataset, in ORDER BY order.
                    daFetch.Fill(dsiReturn, "iTaskStatus")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dsiReturn
        '
    End Function

    ' Fills a dataset based on a command formed with the given parameters
    Friend Shared Function GetDataSet( _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDsiTaskStatus
        '
        Dim dsiReturn As clsDsiTaskStatus

        ' Dataset form of the exact-match ParamArray filter.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; the WHERE clause is appended only when parameters were passed.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Equality only; there is no LIKE branch in the dataset overloads.
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters, all rows are returned.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the dataset
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh dataset, owned by the caller once returned.
                    dsiReturn = New clsDsiTaskStatus
                    ' The filtered rows go into the "iTaskStatus" table of the dataset.
                    daFetch.Fill(dsiReturn, "iTaskStatus")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dsiReturn
        '
    End Function

    ' Fills a dataset based on a command formed with the given parameters
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDsiTaskStatus
        '
        Dim dsiReturn As clsDsiTaskStatus

        ' Dataset form of the exact-match filter with a validated sort.
        Try
            ' Create a where clause based on the parameters passed
            Dim asWhere As New List(Of String)
            ' Base query; WHERE and ORDER BY are appended in that order below.
            Dim strCmd As String = _
                    "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"
            '
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " & _
                            spParam.ParameterName)
                End If
                ' Each parameter adds one equality condition.
                asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters, no WHERE is appended.
            If asWhere.Count > 0 Then strCmd &= " WHERE " & String.Join(" AND ", asWhere.ToArray)
            ' The sort follows the WHERE clause, as SQL requires.
            strCmd &= " ORDER BY " & CheckOrderBy(strOrderBy)

            '
            Using cmdFetch As New System.Data.SqlClient.SqlCommand( _
                    strCmd, scConnection)
                'add the parameters
                cmdFetch.Parameters.AddRange(aspParams)
                ' Fill the dataset
                Using daFetch As New System.Data.SqlClient.SqlDataAdapter(cmdFetch)
                    ' A fresh dataset, owned by the caller once returned.
                    dsiReturn = New clsDsiTaskStatus
                    ' The rows go into the "iTaskStatus" table of the dataset.
                    daFetch.Fill(dsiReturn, "iTaskStatus")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped.
            Throw
        Catch ex As System.Exception
            ' Any other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data " & _
                    "from table ""iTaskStatus"": " & ex.Message, ex)
        End Try

        '
        Return dsiReturn
        '
    End Function

    ' Checks that a sort expression lists only column references with an optional direction
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Each term must be one of two things. It can be a bracketed name or plain identifier,
        ' optionally dotted into a chain such as "t.[Col]". Or it can be a bare column ordinal
        ' such as "2". Either may be followed by ASC or DESC, matched without regard to case, with
        ' whitespace allowed around the term.
        Dim reTerm As New System.Text.RegularExpressions.Regex( _
                "^\s*(?:(?:\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(?:\s*\.\s*(?:\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*|\d+)(?:\s+(?:ASC|DESC))?\s*$", _
                System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        ' Terms are split on every comma, including commas inside brackets. So "[a,b]" splits into
        ' "[a" and "b]", and the first piece fails. An empty string gives one empty term, which
        ' also fails. Nothing fails at Split itself.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' A single bad term rejects the whole expression. Example: "[TaskStatusOrder] DESC,
            ' TaskStatusDescription" passes, while "TaskStatusOrder;" fails because ';' fits
            ' neither form.
            If Not reTerm.IsMatch(strTerm) Then
                ' The message quotes the complete expression, not just the failing term.
                Throw New ArgumentException("Invalid sort expression: " & strOrderBy, "strOrderBy")
            End If
        Next
        ' The input is returned exactly as given, not rebuilt from the matched parts, so its
        ' spacing and case reach the SQL unchanged.
        Return strOrderBy
    End Function

#End Region

End Class
