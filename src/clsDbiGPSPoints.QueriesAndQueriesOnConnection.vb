' Reads rows of the iGPSPoints table, either into a typed dataset or as a single typed row. Each
' method builds one SELECT over the same seven columns. Filters come from one of two sources. A
' Guid can be matched against GPSPointsID. Otherwise SqlParameter objects supply the filter: each
' name, minus its "@", becomes a column name, and the conditions are joined with AND; the Like
' variants switch string values to LIKE. Sort text is checked against one shared pattern before it
' is appended after ORDER BY. The dataset methods open and dispose their own connection built from
' gConnectionString, while the GetDataRow methods run on a connection the caller supplies and keep
' only the first row; every failure except a thread abort is rethrown as an ApplicationException
' wrapping the original.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiGPSPoints
#Region "GetDataSet"
    ''' <summary>
    ''' Gets all of the records in the table specified ordered by strOrderBy.
    ''' </summary>
    ''' <returns>A clsDsiGPSPoints with the specified records</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiGPSPoints
        ' Returns every row of iGPSPoints sorted by strOrderBy, with no WHERE clause. The sort
        ' check sits inside this outer Try, so a rejected sort reaches the caller as an
        ' ApplicationException whose InnerException carries the "Invalid sort order" message.
        Try
            ' The pattern accepts one or more comma-separated names built from word characters,
            ' dots and square brackets, each optionally followed by ASC or DESC in any case, with
            ' whitespace around them. "GPSPointsDate DESC, [ItemID]" passes, while "GPSPointsDate
            ' DESC;" fails because ';' is outside the allowed characters. An empty string fails
            ' because at least one name character is required, and a Nothing string makes IsMatch
            ' throw, which is then wrapped below.
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' The sort text is concatenated rather than passed as a parameter because SQL
            ' parameters carry values, not column names, so the pattern check above is what limits
            ' what reaches the ORDER BY.
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] ORDER BY " & strOrderBy
            ' Each call builds its own connection from the shared gConnectionString, so no
            ' connection is kept between calls.
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                ' Opened before the adapter runs, so Fill finds it open, leaves it open, and the
                ' explicit Close further down ends it.
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        ' Fill loads the rows into the typed dataset's "iGPSPoints" table; when
                        ' nothing matches, the dataset is still returned with an empty table
                        ' rather than Nothing.
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        ' Assigning to the function name sets the return value; the Finally blocks
                        ' below still run before control leaves the method.
                        GetDataSetSort = dstDataSet
                    Finally
                        ' The nested Finally blocks release the adapter, then the command, then
                        ' the connection, the reverse of their creation, so each is disposed even
                        ' when Fill throws.
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                ' Skipped when an exception is raised above; in that case the connection is closed
                ' by the Dispose in the outer Finally.
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            ' A thread abort is passed through unchanged instead of being wrapped like the other
            ' exceptions.
            Throw
        Catch ex2 As Exception
            ' Every other failure, including the validation exceptions thrown inside this Try, is
            ' wrapped with the table name and the original kept as InnerException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets all of the records that meet the SQL params specified in aspParams.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records</returns>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Returns the rows whose columns equal every given parameter; with no parameters the
        ' SELECT gets no WHERE and returns the whole table.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            ' Column names are taken from the parameter names, so each ParameterName must be "@"
            ' plus an existing column. For example, "@TaskID" yields "[TaskID] = @TaskID".
            For Each spParam As SqlParameter In aspParams
                ' Without this check, a name "TaskID" would produce "[TaskID] = TaskID", which
                ' compares the column with itself instead of with a parameter.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) strips "@" from both ends of the name, and the rest goes between
                ' brackets as written, so it must be a plain column name.
                aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aCriteria.Count > 0 Then
                ' Two parameters @TaskID and @ItemID give " WHERE [TaskID] = @TaskID AND [ItemID]
                ' = @ItemID"; a row must meet every condition.
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' The caller's SqlParameter objects are attached to this command as they are,
                    ' so their names bind to the placeholders built above and their values travel
                    ' as typed parameters, not as SQL text.
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetDataSet = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' The wrapped message carries the same GetDataSet prefix used by every query in this
            ' region.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets all of the records that meet the SQL params specified in aspParams
    '''   ordered in strOrderBy.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Builds the same equality filter as GetDataSet(ParamArray), then checks the sort, then
        ' appends ORDER BY after the WHERE so the clauses stay in SELECT, WHERE, ORDER BY order.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aCriteria.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            ' The check runs after the WHERE text is built but before a connection is opened, so a
            ' rejected sort never reaches the server.
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' With @TaskID and "GPSPointsDate DESC" the finished text ends "WHERE [TaskID] =
            ' @TaskID ORDER BY GPSPointsDate DESC".
            strSQL = strSQL & " ORDER BY " & strOrderBy
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' Parameters are added only after the SQL text is complete, so every
                    ' placeholder written above has a matching parameter here.
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetDataSetSort = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Wrapped like the other overloads, so a bad sort and a database error both arrive as
            ' ApplicationException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets all of the records that match the SQL params specified in aspParams.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records</returns>
    ''' <remarks>Only string parameters will be compared with LIKE. All others
    '''   will be compared using =.</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Works like GetDataSet(ParamArray), except that each condition's operator depends on the
        ' runtime type of the parameter's Value.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a Value that is a String chooses LIKE. Numbers, Guids, dates, Nothing and
                ' DBNull.Value are not Strings and get "=". The test reads Value, not SqlDbType,
                ' so an NVarChar parameter holding a non-string still uses "=".
                If TypeOf (spParam.Value) Is String Then
                    ' No wildcards are added here, so the caller puts them in the value. For
                    ' example, "AB%" matches entries starting with AB, while a value without % or
                    ' _ acts much like an equality test.
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If aCriteria.Count > 0 Then
                ' String and non-string conditions are joined with AND in any mix, e.g.
                ' "[GPSPointsSerialNumber] LIKE @GPSPointsSerialNumber AND [TaskID] = @TaskID".
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetDataSetLike = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' The wrapped message uses the same GetDataSet prefix as the equality overloads.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets all of the records that match the SQL params specified in aspParams
    '''   ordered in strOrderBy.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records</returns>
    ''' <remarks>Only string parameters will be compared with LIKE. All others
    '''   will be compared using =.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Combines GetDataSetLike's per-parameter choice of LIKE or "=" with the sort check and
        ' ORDER BY used by GetDataSetSort.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The same runtime type test decides the operator: String values use LIKE, and
                ' everything else, including Nothing and DBNull, uses "=".
                If TypeOf (spParam.Value) Is String Then
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If aCriteria.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            ' The sort is checked after the filter text is built and before the connection opens,
            ' using the same pattern as the other sort overloads.
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' The ORDER BY follows the WHERE, or follows FROM directly when no parameters were
            ' given.
            strSQL = strSQL & " ORDER BY " & strOrderBy
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetDataSetLikeSort = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Every failure, including a rejected sort or a parameter without "@", leaves as an
            ' ApplicationException with the cause kept as InnerException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets the records with the specified primary keys.
    ''' </summary>
    ''' <param name="guidGPSPointsID">Unique identifier for a GPS reading.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records.</returns>
    Friend Shared Function GetDataSet(ByVal guidGPSPointsID As Guid) As clsDsiGPSPoints
        ' Returns the rows whose GPSPointsID equals the Guid. When no row has that ID, the dataset
        ' comes back with an empty iGPSPoints table.
        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' AddWithValue infers the SQL type from the Guid and binds it to the
                    ' @GPSPointsID placeholder in the text above.
                    scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                    Dim sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapter.Fill(dstDataSet, "iGPSPoints")
                        ' Returned even when empty; callers tell "not found" apart by the row
                        ' count of the iGPSPoints table.
                        GetDataSet = dstDataSet
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets the record with the specified primary keys ordered by strOrderBy.
    ''' </summary>
    ''' <param name="guidGPSPointsID">Unique identifier for a GPS reading.</param>
    ''' <returns>A clsDsiGPSPoints with the specified records.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidGPSPointsID As Guid) As clsDsiGPSPoints
        ' Same key query as GetDataSet(Guid), with a validated ORDER BY appended. The sort is
        ' checked before the SQL string is built.
        Try
            If Not Regex.IsMatch(strOrderBy, "^\s*[\w\.\[\]]+(\s+(ASC|DESC))?(\s*,\s*[\w\.\[\]]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' The ORDER BY comes after the WHERE that filters on @GPSPointsID, so only the rows
            ' matching the key are sorted.
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID ORDER BY " & strOrderBy
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' The Guid is bound as a parameter, while the sort text is already part of the
                    ' SQL string.
                    scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                    Dim sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapter.Fill(dstDataSet, "iGPSPoints")
                        GetDataSetSort = dstDataSet
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            Throw New ApplicationException("clsDbiGPSPoints.GetDataSet: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function
#End Region

#Region "GetRecord"
    ''' <summary>
    ''' Gets the record with the specified primary keys.
    ''' </summary>
    ''' <param name="guidGPSPointsID">Unique identifier for a GPS reading.</param>
    ''' <returns>A clsDsiGPSPoints with the specified record.</returns>
    Friend Shared Function GetRecord(ByVal guidGPSPointsID As Guid) As clsDsiGPSPoints
        ' Runs the same key query as GetDataSet(Guid) and returns the whole dataset, not a row;
        ' the method itself puts no limit on how many rows come back.
        Try
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] WHERE [GPSPointsID] = @GPSPointsID"
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' The Guid reaches SQL Server only as a parameter value, never as part of the
                    ' command text.
                    scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)
                    Dim sdaDataAdapter As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapter.Fill(dstDataSet, "iGPSPoints")
                        GetRecord = dstDataSet
                    Finally
                        If Not sdaDataAdapter Is Nothing Then
                            sdaDataAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' The message prefix names GetRecord, which tells its failures apart from those of the
            ' GetDataSet methods.
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets the records that meet the SQL params specified in aspParams.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified record.</returns>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Applies the same equality filter as GetDataSet(ParamArray); nothing here limits the
        ' result to one row, and with no parameters the whole table is returned.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter adds "[Column] = @Column" with the column taken from its name, as
                ' in the other equality overloads.
                aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aCriteria.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' The caller's parameter objects are bound to this command, matching the
                    ' placeholders built from their names.
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetRecord = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Wrapped the same way as the other methods here, with the GetRecord prefix.
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets the records that match the SQL params specified in aspParams.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDsiGPSPoints with the specified record.</returns>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiGPSPoints
        ' Uses the same choice of LIKE or "=" as GetDataSetLike and applies no sort, so the rows
        ' come back in whatever order the server returns them.
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String Value gets LIKE and depends on wildcards the caller supplies; any other
                ' Value, Nothing included, gets "=".
                If TypeOf (spParam.Value) Is String Then
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If aCriteria.Count > 0 Then
                ' With no parameters there is no WHERE, and the whole table is returned.
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            Dim scConnection As SqlConnection = New SqlConnection(gConnectionString)
            Try
                scConnection.Open()
                Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.Parameters.AddRange(aspParams)
                    Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                    Try
                        Dim dstDataSet As New clsDsiGPSPoints
                        sdaDataAdapater.Fill(dstDataSet, "iGPSPoints")
                        GetRecordLike = dstDataSet
                    Finally
                        If Not sdaDataAdapater Is Nothing Then
                            sdaDataAdapater.Dispose()
                        End If
                    End Try
                Finally
                    If Not scCommand Is Nothing Then
                        scCommand.Dispose()
                    End If
                End Try
                scConnection.Close()
            Finally
                If Not scConnection Is Nothing Then
                    scConnection.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Failures are reported under the GetRecord prefix, like the other GetRecord
            ' overloads.
            Throw New ApplicationException("clsDbiGPSPoints.GetRecord: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

#End Region

#Region "GetDataRow"
    ''' <summary>
    ''' Gets the first record.
    ''' </summary>
    ''' <param name="scConnection">Database connection to use.</param>
    ''' <returns>A clsDriGPSPoints with the requested data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriGPSPoints
        ' Set first so that the method returns Nothing when the query finds no rows.
        GetDataRow = Nothing
        Try
            ' Has no WHERE and no ORDER BY, so the "first" row is whatever row the server happens
            ' to return first.
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            ' The command runs on the caller's connection, which this method never opens, closes
            ' or disposes; SqlDataAdapter.Fill opens a closed connection for the fill and closes
            ' it again, so either state works.
            Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
            Try
                Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                Try
                    ' Fills a typed table rather than a dataset, so the row read below can be cast
                    ' to the typed row class.
                    Dim dtbDataTable As New clsDtiGPSPoints
                    Try
                        sdaDataAdapater.Fill(dtbDataTable)
                        If dtbDataTable.Rows.Count > 0 Then
                            ' DirectCast does no conversion: it requires the table to produce
                            ' clsDriGPSPoints rows, and otherwise an InvalidCastException is
                            ' raised and then wrapped below.
                            GetDataRow = DirectCast(dtbDataTable.Rows(0), clsDriGPSPoints)
                        End If
                    Finally
                        If Not dtbDataTable Is Nothing Then
                            dtbDataTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaDataAdapater Is Nothing Then
                        sdaDataAdapater.Dispose()
                    End If
                End Try
            Finally
                ' Only the command and the adapter created here are disposed; the connection stays
                ' with the caller.
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Wrapped with the GetDataRow prefix, with the original error kept as InnerException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

    ''' <summary>
    ''' Gets the first record that meets the SQL params specified in aspParams.
    ''' </summary>
    ''' <param name="scConnection">Database connection to use.</param>
    ''' <param name="aspParams">An array of SqlClient.SqlParameter that contain the SQL parameters.</param>
    ''' <returns>A clsDriGPSPoints with the requested data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriGPSPoints
        ' Builds the same equality WHERE as GetDataSet(ParamArray), but runs it on the caller's
        ' connection and keeps only one row; with no parameters it behaves like the GetDataRow
        ' overload above.
        GetDataRow = Nothing
        Try
            Dim aCriteria As New List(Of String)
            Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], [GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Parameter "@ItemID" gives "[ItemID] = @ItemID", so the name must match an
                ' iGPSPoints column.
                aCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If aCriteria.Count > 0 Then
                strSQL = strSQL & " WHERE " & Join(aCriteria.ToArray, " AND ")
            End If
            Dim scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
            Try
                ' The parameters are attached to a command on the caller's connection, whose state
                ' Fill handles as in the overload above.
                scCommand.Parameters.AddRange(aspParams)
                Dim sdaDataAdapater As New SqlDataAdapter(scCommand)
                Try
                    Dim dtbDataTable As New clsDtiGPSPoints
                    Try
                        sdaDataAdapater.Fill(dtbDataTable)
                        ' When several rows match, only Rows(0) is returned and the others are
                        ' dropped; when none match, the Nothing set at the start is returned.
                        If dtbDataTable.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtbDataTable.Rows(0), clsDriGPSPoints)
                        End If
                    Finally
                        If Not dtbDataTable Is Nothing Then
                            dtbDataTable.Dispose()
                        End If
                    End Try
                Finally
                    If Not sdaDataAdapater Is Nothing Then
                        sdaDataAdapater.Dispose()
                    End If
                End Try
            Finally
                If Not scCommand Is Nothing Then
                    scCommand.Dispose()
                End If
            End Try
        Catch ex1 As System.Threading.ThreadAbortException
            Throw
        Catch ex2 As Exception
            ' Both GetDataRow overloads report failures the same way, with the cause kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex2.Message, ex2)
        End Try
    End Function

#End Region

End Class
