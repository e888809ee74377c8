' Reads rows of the iTempInventory table (TempInventoryID, InventoryID, TempInventorySelected) and
' returns them as typed data sets, typed tables or a single typed row. Methods that return
' clsDsiTempInventory open and close their own connection from
' ApplicationVariables.gConnectionString. Methods that take a SqlConnection run on the caller's
' connection and leave its lifetime to the caller. Filters come either from a TempInventoryID key
' or from SqlParameter arrays whose names, minus the '@', become column names in an AND-joined
' WHERE clause, and the Like variants switch string values to LIKE. Sort variants append a
' caller-supplied ORDER BY after checking it against a character whitelist, and all methods
' rethrow ThreadAbortException unchanged while wrapping other failures in ApplicationException
' with the original as InnerException.
Partial Friend NotInheritable Class clsDbiTempInventory

    ''' <summary>
    ''' Returns every row whose columns match all given parameters. String values are compared with
    ''' LIKE, so callers can pass patterns containing % or _, and every other value is compared with
    ''' =. With no parameters the WHERE clause is left off and the whole table comes back.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            ' Each parameter contributes one condition. The parameter name doubles as the column
            ' name, so a name that is not a real column is only caught when the server runs the
            ' query, not here.
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                ' The name must start with '@' because the same name is written into the SQL as
                ' the placeholder. A name without it would appear as a bare identifier, so it is
                ' rejected before any connection is opened.
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                ElseIf TypeOf oParam.Value Is String Then
                    ' Example: @InventoryID with value "12%" yields [InventoryID] LIKE
                    ' @InventoryID. Trim removes '@' from both ends of the name, so the bracketed
                    ' column is the parameter name without its prefix.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    ' Non-string values, including Nothing and DBNull, take this equality branch.
                    ' For example, @TempInventoryID holding a Long gives [TempInventoryID] =
                    ' @TempInventoryID.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            ' Two parameters @A (string) and @B (number) give "WHERE [A] LIKE @A AND [B] = @B", so
            ' a row must satisfy every condition. An empty array leaves the SELECT unfiltered.
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")

            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is closed explicitly below, and the Using block still disposes it
                ' if opening or filling throws.
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Assigning to the function name sets the return value. The typed data set
                        ' is created only after the connection has opened, so a failed open never
                        ' produces a half-filled result.
                        GetDataSetLike = New clsDsiTempInventory
                        ' Rows are loaded into the data set's table named iTempInventory, and
                        ' result columns map onto that table's columns by name.
                        sdaAdapter.Fill(GetDataSetLike, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Rethrown as-is so thread aborts are not hidden inside the wrapper below.
            Throw
        Catch x As Exception
            ' Every other failure, including the '@' check above, is wrapped with the table name
            ' in the message and the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Builds the same filter as GetDataSetLike and then orders the result by strOrderBy.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                ElseIf TypeOf oParam.Value Is String Then
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")
            ' Only word characters (letters, digits, underscore), square brackets, whitespace,
            ' commas and periods are accepted. For example, "[InventoryID] DESC,
            ' [TempInventoryID]" passes, while text containing a quote, semicolon or dash throws
            ' before a connection is opened. Nothing skips the check.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The sort text is appended verbatim after the WHERE clause, so it must name columns
            ' the server can resolve in this SELECT.
            sCommand = sCommand & " ORDER BY " & strOrderBy

            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection opens only after the SQL is fully built and checked, so parameter
                ' or sort errors never cost a connection.
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The result is created here, inside the open connection, exactly as in
                        ' GetDataSetLike.
                        GetDataSetLikeSort = New clsDsiTempInventory
                        sdaAdapter.Fill(GetDataSetLikeSort, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the rows whose TempInventoryID equals the key into a new typed data set. A key with
    ''' no match yields an empty table rather than an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal lngTempInventoryID As Long) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"
            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' AddWithValue infers the SQL type from the Long, so the key is sent as a
                    ' bigint.
                    scCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSet = New clsDsiTempInventory
                        sdaAdapter.Fill(GetDataSet, "iTempInventory")
                    End Using
                End Using
                ' Explicit close before the Using ends, although disposal would also close the
                ' connection.
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in the methods above.
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Key lookup like GetDataSet with an ORDER BY appended. The sort applies to however many rows
    ''' share the key.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngTempInventoryID As Long) As clsDsiTempInventory
        Try
            ' Validated before the SQL text is built, using the same whitelist as the other sort
            ' methods, so a rejected expression never reaches the server.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory] " & _
                "WHERE [TempInventoryID] = @TempInventoryID ORDER BY " & strOrderBy
            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' Same bigint key parameter as GetDataSet. The sort text is concatenated into
                    ' the SQL, while the key stays a parameter.
                    scCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiTempInventory
                        sdaAdapter.Fill(GetDataSetSort, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataSet: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query and returns the same kind of result as GetDataSet(Long). The only
    ''' difference is the method name reported in its error message.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal lngTempInventoryID As Long) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"
            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' The key is bound as a parameter rather than concatenated into the SQL text.
                    scCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiTempInventory
                        ' If no row has this key, the returned data set holds an empty
                        ' iTempInventory table.
                        sdaAdapter.Fill(GetRecord, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Exact-match filter. Unlike the Like variants, every parameter becomes an equality test
    ''' whether or not it is a string, so a "%" inside a string value is matched literally.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                If Not oParam.ParameterName.StartsWith("@") Then
                    ' Same leading-'@' rule as the other parameter-driven methods.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                Else
                    ' Example: @InventoryID and @TempInventorySelected give [InventoryID] =
                    ' @InventoryID AND [TempInventorySelected] = @TempInventorySelected.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            ' Without parameters the query returns every row, despite the method's single-record
            ' name.
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")

            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The whole matching set is returned as a data set. Nothing here limits it
                        ' to one row.
                        GetRecord = New clsDsiTempInventory
                        sdaAdapter.Fill(GetRecord, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try

    End Function

    ''' <summary>
    ''' Pattern-matching counterpart of GetRecord(ParamArray). It builds exactly the same SQL as
    ''' GetDataSetLike and differs only in the name used in its error message.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                ElseIf TypeOf oParam.Value Is String Then
                    ' A string value makes this a LIKE test, so "A%" matches any value starting
                    ' with A.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            ' Conditions are joined with AND. No parameters means no WHERE clause.
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")

            ' Create a connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                ' Attach the command to the connection.
                Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)
                    ' Fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The result is created only after the connection opens, as in the other
                        ' data-set methods.
                        GetRecordLike = New clsDsiTempInventory
                        sdaAdapter.Fill(GetRecordLike, "iTempInventory")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetRecord: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try

    End Function

    ''' <summary>
    ''' Runs on the caller's connection and returns only the first row of the unfiltered table, or
    ''' Nothing when the table is empty. With no ORDER BY, which row comes first is up to the
    ''' server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriTempInventory
        ' Starts as Nothing so an empty result or a path that skips the assignment returns
        ' Nothing.
        Dim driDataRow As clsDriTempInventory = Nothing
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill opens the connection itself if it is closed and closes it again
                    ' afterwards, so the caller may pass it open or closed. An already open
                    ' connection is left open.
                    Using dtDataTable As New clsDtiTempInventory
                        sdaAdapter.Fill(dtDataTable)
                        ' Rows after the first are ignored. The cast relies on the typed table
                        ' producing clsDriTempInventory rows.
                        If dtDataTable.Rows.Count > 0 Then driDataRow = CType(dtDataTable.Rows(0), clsDriTempInventory)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
        ' Still Nothing when the query returned no rows.
        Return driDataRow
    End Function

    ''' <summary>
    ''' Returns the first row that matches all parameters exactly, on the caller's connection. With
    ''' no parameters it returns the first row of the whole table.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempInventory
        Dim driDataRow As clsDriTempInventory = Nothing
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                If Not oParam.ParameterName.StartsWith("@") Then
                    ' Rejected before the command is created, so the caller's connection is never
                    ' used for a malformed name.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                Else
                    ' Always an equality test here, even for string values.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")

            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' Add the parameters to the command.
                scCommand.Parameters.AddRange(aspParams)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiTempInventory
                        sdaAdapter.Fill(dtDataTable)
                        ' One match or many, only index 0 is returned. Zero matches leave the
                        ' result as Nothing.
                        If dtDataTable.Rows.Count > 0 Then driDataRow = CType(dtDataTable.Rows(0), clsDriTempInventory)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
        Return driDataRow
    End Function

    ''' <summary>
    ''' Returns the first row matching the parameters, using LIKE for string values and = for
    ''' everything else, or Nothing when nothing matches.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempInventory
        Dim driDataRow As clsDriTempInventory = Nothing
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            Dim slParamWhere As New List(Of String)
            For Each oParam As SqlClient.SqlParameter In aspParams
                If Not oParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & oParam.ParameterName)
                ElseIf TypeOf oParam.Value Is String Then
                    ' For example, @InventoryID = "7%" turns into [InventoryID] LIKE @InventoryID.
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] LIKE " & oParam.ParameterName)
                Else
                    slParamWhere.Add("[" & oParam.ParameterName.Trim("@"c) & "] = " & oParam.ParameterName)
                End If
            Next
            If slParamWhere.Count > 0 Then sCommand &= " WHERE " & Join(slParamWhere.ToArray, " AND ")

            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' Add the parameters to the command.
                scCommand.Parameters.AddRange(aspParams)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiTempInventory
                        sdaAdapter.Fill(dtDataTable)
                        ' Same first-row-or-Nothing rule as the other GetDataRow methods.
                        If dtDataTable.Rows.Count > 0 Then driDataRow = CType(dtDataTable.Rows(0), clsDriTempInventory)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
        Return driDataRow
    End Function

    ''' <summary>
    ''' Returns the first row whose TempInventoryID equals the key, or Nothing when the key is not
    ''' found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal lngTempInventoryID As Long) As clsDriTempInventory
        Dim driDataRow As clsDriTempInventory = Nothing
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory] WHERE [TempInventoryID] = @TempInventoryID"
            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' The key is bound as a bigint parameter, the same way as in GetDataSet.
                scCommand.Parameters.AddWithValue("@TempInventoryID", lngTempInventoryID)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDtiTempInventory
                        sdaAdapter.Fill(dtDataTable)
                        ' If the key is duplicated in the table, only the first row read is
                        ' returned.
                        If dtDataTable.Rows.Count > 0 Then driDataRow = CType(dtDataTable.Rows(0), clsDriTempInventory)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            Throw New ApplicationException("clsDbiTempInventory.GetDataRow: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
        Return driDataRow
    End Function

    ''' <summary>
    ''' Loads all rows of the table on the caller's connection into a new typed table. An empty
    ''' table yields an empty result, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiTempInventory
        Try
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]"
            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Declared without Using because the table is handed back to the caller, who
                    ' then owns it.
                    Dim dtDataTable As New clsDtiTempInventory
                    sdaAdapter.Fill(dtDataTable)
                    ' Returning from inside the Using blocks still disposes the adapter and
                    ' command before control leaves the method.
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            ' Wrapped the same way as the other methods, with the table name and the original
            ' exception kept as InnerException.
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole table sorted, on the caller's connection. Note that the sort expression
    ''' comes before the connection in this argument list.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiTempInventory
        Try
            ' Checked before the command is created, so an invalid expression throws without
            ' touching the caller's connection.
            If strOrderBy IsNot Nothing AndAlso Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' Create a command object.
            Dim sCommand As String = "SELECT [TempInventoryID], [InventoryID], [TempInventorySelected] FROM [iTempInventory]" & _
                " ORDER BY " & strOrderBy
            ' Attach the command to the connection.
            Using scCommand As New SqlClient.SqlCommand(sCommand, scConnection)
                ' Fill the dataset.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDtiTempInventory
                    ' As in GetDataTable, Fill opens a closed connection for the read and closes
                    ' it afterwards.
                    sdaAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch x As Exception
            ' Failures are wrapped with the table name, and ThreadAbortException is rethrown
            ' unchanged just above.
            Throw New ApplicationException("clsDbiTempInventory.GetDataTable: Error retrieving data from table ""iTempInventory"": " & x.Message, x)
        End Try
    End Function

End Class
