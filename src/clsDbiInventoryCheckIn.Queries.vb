' Reads rows of the iInventoryCheckIn table into either the typed clsDtiInventoryCheckIn DataTable
' or the typed clsDsiInventoryCheckIn DataSet, and every query selects the same eight columns.
' Each method builds its SQL text, opens its own connection from
' ApplicationVariables.gConnectionString, fills a new result object through a SqlDataAdapter and
' disposes everything before returning. Apart from the read-only mastrOrderByColumns array, no
' state is shared between calls. Filters come either from a record ID or from caller-supplied
' SqlParameters whose names also serve as column names. The Like variants compare String values
' with LIKE and all other values with '=', and the Sort variants pass strOrderBy through
' IsSafeOrderBy before appending it after any WHERE clause.
Partial Friend NotInheritable Class clsDbiInventoryCheckIn

#Region " Public Functions "
#Region " Get DataTableLike "
    ''' <summary>
    ''' Fills and returns a clsDtiInventoryCheckIn DataTable.
    ''' </summary>
    ''' <returns>clsDtiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryCheckIn
        ' Everything, including the '@' check below, runs inside this Try. Even a bad parameter
        ' name therefore reaches the caller wrapped by the generic Catch at the end, as an
        ' ApplicationException that holds the original exception as its inner exception.
        Try
            ' Collects one predicate per parameter. The predicates are later joined with AND, so a
            ' row is returned only if it satisfies every supplied filter.
            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldtbTable As clsDtiInventoryCheckIn

            ' With no WHERE added, this query returns every row of the table. Fill later places
            ' each value into the typed table by matching these column names.
            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' An empty ParamArray skips this loop, leaves lstrWhere empty and therefore returns
            ' the whole table. Each parameter's name also names the column it filters. A parameter
            ' named for a column that iInventoryCheckIn lacks is rejected only by the server when
            ' the command runs.
            For Each lspParam In aspParams
                ' The name is used as the SQL placeholder exactly as written, so it must start
                ' with '@'. Without the prefix, the generated text would refer to a column instead
                ' of a parameter.
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ' The operator is chosen only by the runtime type of Value. String values get
                ' LIKE, so the caller controls matching by putting '%' or '_' into the value, and
                ' a String value gets LIKE even when the column is numeric. Numbers, dates and
                ' DBNull are compared with '='.
                If TypeOf lspParam.Value Is String Then
                    ' Trim removes every leading and trailing '@' to recover the column name. For
                    ' example, @InventoryCheckInNote with the value "%damaged%" produces
                    ' [InventoryCheckInNote] LIKE @InventoryCheckInNote.
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    ' For example, @JobID with the Long value 42 produces [JobID] = @JobID, which
                    ' is an exact match.
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            ' With the two example parameters above, the SQL ends in WHERE [InventoryCheckInNote]
            ' LIKE @InventoryCheckInNote AND [JobID] = @JobID. The predicates keep the order in
            ' which the parameters were passed.
            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' Each call opens its own connection, and the Using disposes it even when Fill throws,
            ' so callers never hold or share a connection.
            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' The caller's own SqlParameter objects are attached here, so their names must
                    ' match the placeholders written into the WHERE text above. A parameter object
                    ' that another command's collection already holds makes AddRange throw.
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ' A new typed table is created on every call, so the result never carries
                        ' rows from an earlier query.
                        ldtbTable = New clsDtiInventoryCheckIn
                        ' Fill adds one row per result row and matches result columns to table
                        ' columns by name. When nothing matches, the table comes back empty rather
                        ' than Nothing.
                        ldadTable.Fill(ldtbTable)
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldtbTable

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so callers that need SqlException
            ' details must look there, because the outer type is always ApplicationException.
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDtiInventoryCheckIn DataTable.
    ''' </summary>
    ''' <returns>clsDtiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryCheckIn
        ' Uses the same filtering as GetDataTableLike and appends strOrderBy after the WHERE
        ' clause.
        Try
            ' The sort text is checked first, before any parameter is examined or a connection is
            ' opened. A rejected expression raises an ApplicationException inside the Try, so the
            ' Catch below wraps it a second time before the caller sees it.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldtbTable As clsDtiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            For Each lspParam In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                If TypeOf lspParam.Value Is String Then
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' SQL requires ORDER BY to follow WHERE, so it is appended only after the optional
            ' WHERE text. strOrderBy is inserted as text because a parameter cannot stand in for a
            ' column name. With InventoryCheckInDate, the statement ends in ORDER BY
            ' InventoryCheckInDate.
            lstrSQL += " ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' The parameters are added only after the full text is built. Their order in
                    ' the collection does not matter, because SqlClient binds them by name.
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldtbTable = New clsDtiInventoryCheckIn
                        ldadTable.Fill(ldtbTable)
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldtbTable

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region " Get DataTable "
    ''' <summary>
    ''' Fills and returns a clsDtiInventoryCheckIn DataTable.
    ''' </summary>
    ''' <returns>clsDtiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTable(ByVal lngInventoryCheckInID As Long) As clsDtiInventoryCheckIn
        ' Looks up a single InventoryCheckInID through a fixed WHERE clause, so the caller
        ' supplies no parameter names.
        Try
            Dim ldtbTable As clsDtiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' AddWithValue infers the SQL type from the Long argument, which gives a
                    ' bigint parameter. The value is always sent, so an ID of 0 is searched for as
                    ' written and does not mean "no filter".
                    lcmTable.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldtbTable = New clsDtiInventoryCheckIn
                        ' An ID with no matching row leaves the returned table empty, so callers
                        ' should check its row count rather than test for Nothing.
                        ldadTable.Fill(ldtbTable)
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldtbTable

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDtiInventoryCheckIn DataTable.
    ''' </summary>
    ''' <returns>clsDtiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryCheckInID As Long) As clsDtiInventoryCheckIn
        ' Works like GetDataTable plus an ORDER BY. Because the filter is a single ID, the sort
        ' affects the result only when more than one row shares that ID.
        Try
            ' Validation happens before the SQL string is assembled, so an expression that fails
            ' the check never reaches the server.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim ldtbTable As clsDtiInventoryCheckIn

            ' Here the ORDER BY is joined directly into the initial string, because the WHERE
            ' clause is fixed and nothing is inserted between them.
            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' This uses the same bigint inference as GetDataTable, so both methods search
                    ' for the ID in the same way.
                    lcmTable.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldtbTable = New clsDtiInventoryCheckIn
                        ldadTable.Fill(ldtbTable)
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldtbTable

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region " Get DataSet "
    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSet() As clsDsiInventoryCheckIn
        ' Returns every row of the table, unfiltered, inside a new typed DataSet.
        Try
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                ' No parameters are added, because this statement has no placeholders.
                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ' The second argument names the DataTable that receives the rows, so they
                        ' land in the typed DataSet's iInventoryCheckIn table. Without it, Fill
                        ' would use its default table name "Table".
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryCheckIn
        ' Unfiltered like GetDataSet, but returns the whole table in strOrderBy order.
        Try
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim ldsData As clsDsiInventoryCheckIn

            ' With no WHERE clause, the ORDER BY follows FROM directly.
            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ' The rows go into the same named table as in GetDataSet, so callers can
                        ' read the sorted and unsorted results in the same way.
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region " Get DataSet with Parameters "
    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiInventoryCheckIn
        ' This is the exact-match counterpart of GetDataSetLike, because every parameter, strings
        ' included, becomes an '=' predicate.
        Try
            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            ' For example, @InventoryCheckInUsername with the value "%a%" matches only a username
            ' that is literally %a%, because this loop never generates LIKE.
            For Each lspParam In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                ' String comparisons under '=' follow the database collation, so case sensitivity
                ' depends on the database, not on this code.
                lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            ' With no parameters, the WHERE is omitted and all rows are returned. A call with no
            ' arguments at all binds to the parameterless GetDataSet instead.
            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' Each parameter's name must match the placeholder built from it above, or the
                    ' server reports an undeclared variable.
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiInventoryCheckIn
        ' Combines the exact-match filtering of the ParamArray GetDataSet with the sort step.
        ' strOrderBy comes first because a ParamArray must be the last parameter.
        Try
            ' Because of this check, an invalid sort expression stops the call before any of the
            ' caller's parameters are inspected.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            For Each lspParam In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
            Next

            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' The ORDER BY is appended after the optional WHERE, so the statement stays valid
            ' whether or not the caller supplied any filter.
            lstrSQL += " ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' The same parameter objects that produced the predicates are attached, so
                    ' names and placeholders always line up.
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region " Get DataSet For Like Clauses"
    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiInventoryCheckIn
        ' This is the DataSet counterpart of GetDataTableLike. It applies the same rule of LIKE
        ' for strings and '=' otherwise, but returns the rows in the iInventoryCheckIn table of a
        ' new clsDsiInventoryCheckIn.
        Try
            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            For Each lspParam In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                If TypeOf lspParam.Value Is String Then
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            ' Multiple LIKE predicates are joined with AND, so two text filters must both match
            ' the same row.
            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ' The rows are loaded into the named table, as in the other DataSet
                        ' methods, so callers index the result by that table name.
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <returns>clsDsiInventoryCheckIn</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiInventoryCheckIn
        ' Combines LIKE filtering with an ORDER BY. The steps run in this order: sort check, WHERE
        ' construction, ORDER BY append, then execution.
        Try
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim lstrWhere As New List(Of String)
            Dim lspParam As SqlClient.SqlParameter
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn]"

            For Each lspParam In aspParams
                If Not lspParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & lspParam.ParameterName)
                If TypeOf lspParam.Value Is String Then
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] LIKE " & lspParam.ParameterName)
                Else
                    lstrWhere.Add("[" & lspParam.ParameterName.Trim("@"c) & "] = " & lspParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then lstrSQL += " WHERE " & Join(lstrWhere.ToArray, " AND ")

            ' For example, with @JobID = 42 and InventoryCheckInDate, the text ends in WHERE
            ' [JobID] = @JobID ORDER BY InventoryCheckInDate.
            lstrSQL += " ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    lcmTable.Parameters.AddRange(aspParams)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ' The result table is filled with the sorted rows in the order the server
                        ' returns them.
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#Region " Get DataSet For a Specific Record "
    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <param name="lngInventoryCheckInID">Long.</param>
    ''' <returns>clsDsiInventoryCheckIn Typed.</returns>
    ''' <remarks>Auto-generated.</remarks>
    Friend Shared Function GetDataSet(ByVal lngInventoryCheckInID As Long) As clsDsiInventoryCheckIn
        ' Returns the record with the given InventoryCheckInID inside a typed DataSet rather than
        ' a bare table.
        Try
            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID"

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' The ID is sent as a bigint, as in GetDataTable, so both lookups behave the
                    ' same for a given value.
                    lcmTable.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ' An unmatched ID still returns a DataSet whose iInventoryCheckIn table is
                        ' empty.
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills and returns a clsDsiInventoryCheckIn DataSet.
    ''' </summary>
    ''' <param name="lngInventoryCheckInID">Long.</param>
    ''' <returns>clsDsiInventoryCheckIn Typed.</returns>
    ''' <remarks>Auto-generated.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryCheckInID As Long) As clsDsiInventoryCheckIn
        ' This is the DataSet form of GetDataTableSort. The sort check comes first, then the
        ' single-ID lookup with strOrderBy appended.
        Try
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim ldsData As clsDsiInventoryCheckIn

            Dim lstrSQL As String = _
                "SELECT [InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom] FROM [iInventoryCheckIn] WHERE [InventoryCheckInID] = @InventoryCheckInID ORDER BY " & strOrderBy

            Using lcnANY As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                lcnANY.Open()

                Using lcmTable As New SqlClient.SqlCommand(lstrSQL, lcnANY)
                    ' Only the ID is bound as a parameter, while strOrderBy was already joined
                    ' into the SQL text above.
                    lcmTable.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)

                    Using ldadTable As New SqlClient.SqlDataAdapter(lcmTable)
                        ldsData = New clsDsiInventoryCheckIn
                        ldadTable.Fill(ldsData, "iInventoryCheckIn")
                    End Using
                End Using

                lcnANY.Close()
            End Using

            Return ldsData

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryCheckIn.GetDataSet: Error retrieving data from table ""iInventoryCheckIn"": " & ex.Message, ex)
        End Try

    End Function
#End Region
#End Region

#Region " Private Functions "
    ''' <summary>
    ''' Lists the same eight columns that every SELECT above returns. The field is Shared and
    ''' ReadOnly, so its array reference is fixed once and shared by all calls.
    ''' </summary>
    Private Shared ReadOnly mastrOrderByColumns As String() = { _
        "InventoryCheckInID", "InventoryItemTrackingID", "InventoryCheckInDate", "InventoryCheckInNote", _
        "InventoryCheckInQuantity", "InventoryCheckInUsername", "JobID", "InventoryCheckInFrom"}

#End Region

End Class
