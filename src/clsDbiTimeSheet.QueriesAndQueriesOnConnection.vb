' Reads rows of the iTimeSheet table into a typed dataset (clsDsiTimeSheet) or returns a single
' typed row (clsDriTimeSheet). Every query starts from the same fixed nine-column SELECT. Filtered
' variants turn each SqlParameter's name, without its leading @, into a bracketed column
' condition, join the conditions with AND, and then bind those same parameter objects to the
' command. Sort variants pass the caller's order text through ValidateOrderBy before appending it.
' Dataset methods open and close their own connection from ApplicationVariables.gConnectionString,
' while row methods run on a connection the caller passes in; any failure except a thread abort is
' rethrown as an ApplicationException that wraps the original.
Partial Friend NotInheritable Class clsDbiTimeSheet
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTimeSheet

        Try

            ' Collects one condition text per parameter, in the order the parameters were passed.
            Dim alstrWhere As New List(Of String)
            ' This column list must match the allowed names in ValidateOrderBy and the columns of
            ' the typed table.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The parameter name doubles as the SQL variable placeholder in the WHERE text, so
                ' it must start with @ to be a valid variable there.
                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If
                ' The column name comes from the parameter name, so each parameter has to be named
                ' exactly after a column, e.g. "@ContactID" becomes "[ContactID] = @ContactID".
                ' Trim removes @ from both ends of the name.
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alstrWhere.Count > 0 Then
                ' AND means a row must satisfy every condition; a single parameter yields just "
                ' WHERE [Col] = @Col".
                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' ORDER BY goes after WHERE. ValidateOrderBy throws on an unknown column or direction,
            ' and the catch below rewraps that exception like any other failure.
            striSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            ' A new connection is made for each call; Using disposes it even when Open or Fill
            ' throws.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)
                    ' The caller's own parameter objects are bound, so their names match the
                    ' placeholders written into the WHERE text above.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiTimeSheet
                        ' The rows fill the dataset's "iTimeSheet" table. The new dataset is
                        ' assigned to the function name, which makes it the return value.
                        sdaAdapter.Fill(GetDataSetSort, "iTimeSheet")
                    End Using
                End Using

                ' Closing is explicit here, although leaving the Using block would also release
                ' the connection.
                scConnection.Close()

            End Using

        Catch exp1 As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are, so the general handler below does not wrap
            ' them.
            Throw
        Catch exp As Exception

            ' Wraps every other failure, keeping the original as InnerException so its type and
            ' stack stay available.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Like the equality filter, but a parameter whose Value is a String is compared with LIKE, so
    ''' % and _ in that value act as wildcards. Other values still use =. No ORDER BY is added, so
    ''' row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If
                ' The branch depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A Nothing or DBNull value is not a String, so it takes the = branch.
                If TypeOf (spParam.Value) Is String Then
                    ' E.g. @TimeSheetSerial with value "A%" becomes "[TimeSheetSerial] LIKE
                    ' @TimeSheetSerial" and matches serials starting with A.
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLike = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetDataSetLike, "iTimeSheet")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch exp1 As Threading.ThreadAbortException
            Throw
        Catch exp As Exception

            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-or-equality filtering of GetDataSetLike with the validated ORDER BY of
    ''' GetDataSetSort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If
                ' String values get LIKE and all other values get =, decided per parameter just as
                ' in GetDataSetLike.
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then
                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
            End If

            ' The sort is validated only after the WHERE text is complete; an invalid sort throws
            ' before any connection is opened.
            striSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetLikeSort = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetDataSetLikeSort, "iTimeSheet")
                    End Using
                End Using

                scConnection.Close()

            End Using

        Catch exp1 As Threading.ThreadAbortException
            Throw
        Catch exp As Exception

            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Looks up a single TimeSheetID. An unknown ID gives a dataset whose table has no rows, not
    ''' Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal guidTimeSheetID As Guid) As clsDsiTimeSheet

        Try

            ' Create the SQL statement.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID"

            ' The query text is fixed and the only value travels as a parameter, so no name checks
            ' are needed here.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' Create the command.
                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                    ' Add the parameters to the command.
                    scCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

                    ' Create and fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The dataset is created inside the adapter block; on failure the function
                        ' throws instead of returning a partly filled result.
                        GetDataSet = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetDataSet, "iTimeSheet")
                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch exp1 As Threading.ThreadAbortException
            Throw
        Catch exp As Exception

            ' The error prefix and table name are the same as in the filtered dataset variants.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Same single-ID lookup as GetDataSet, with an ORDER BY appended. ValidateOrderBy runs while
    ''' the query text is built, inside the Try, so a bad sort comes back wrapped in this method's
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidTimeSheetID As Guid) As clsDsiTimeSheet

        Try

            ' Create the SQL statement.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID ORDER BY " & ValidateOrderBy(strOrderBy)

            ' The connection is opened only after the sort text has passed validation.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' Create the command.
                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                    ' Add the parameters to the command.
                    scCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

                    ' Create and fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetDataSetSort = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetDataSetSort, "iTimeSheet")
                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch exp1 As Threading.ThreadAbortException
            Throw
        Catch exp As Exception

            Throw New ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as GetDataSet(Guid) and returns a whole dataset; only the error message
    ''' prefix differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal guidTimeSheetID As Guid) _
        As clsDsiTimeSheet

        Try

            ' Create the SQL statement.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' Create the command.
                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                    ' Add the parameters to the command.
                    scCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

                    ' Create and fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Zero or one row is expected only if TimeSheetID is unique in the table;
                        ' the code itself returns every matching row.
                        GetRecord = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetRecord, "iTimeSheet")
                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            ' Failures here carry the "GetRecord" prefix, which tells them apart from the
            ' GetDataSet methods.
            Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter on every parameter, with no sort. Despite the name, every matching row is
    ''' put into the returned dataset, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDsiTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams

                ' The same @ check as the dataset variants; a name that fails it stops the call
                ' before any SQL runs.
                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next
            If alstrWhere.Count > 0 Then

                ' Add the "WHERE" clause to the SQL expression.

                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            End If

            ' The WHERE text is complete at this point; with no parameters the command reads the
            ' entire table.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' Create the command.
                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create and fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecord = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetRecord, "iTimeSheet")
                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            ' Parameter-name errors thrown in the loop are also caught here and rewrapped with the
            ' GetRecord prefix.
            Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' LIKE variant of GetRecord: string values match as patterns and all other values by equality,
    ''' with no sort.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                ' A string value with no wildcard characters behaves like an equality match under
                ' LIKE.
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then

                ' Add the "WHERE" clause to the SQL expression.

                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                ' Open the connection.
                scConnection.Open()

                ' Create the command.
                Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                    ' Add the parameters to the command.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create and fill the dataset.
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        GetRecordLike = New clsDsiTimeSheet
                        sdaAdapter.Fill(GetRecordLike, "iTimeSheet")
                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            ' The prefix reads GetRecord for this method as well, so messages alone do not tell
            ' the two apart.
            Throw New ApplicationException("clsDbiTimeSheet.GetRecord: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table on the caller's connection and returns its first row, or Nothing when
    ''' the table is empty. With no ORDER BY, which row comes first is not fixed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriTimeSheet

        Try

            ' Create the SQL statement.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            ' Create the command.
            Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                ' Create and fill the data table.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' A fresh typed table receives the rows, and the returned row belongs to it.
                    Using dtResult As New clsDtiTimeSheet
                        ' The connection is neither opened nor closed here. A DataAdapter's Fill
                        ' opens a closed connection and closes it again afterwards, but leaves an
                        ' open one open.
                        sdaAdapter.Fill(dtResult)
                        ' When there are no rows the assignment is skipped, and the function value
                        ' stays at its default, Nothing.
                        If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
                    End Using
                End Using

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' Equality filter built from the parameters, run on the caller's connection, returning only
    ''' the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                ' Conditions are built exactly as in GetRecord, so parameters have to be named
                ' after columns here as well.
                alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next
            If alstrWhere.Count > 0 Then

                ' Add the "WHERE" clause to the SQL expression.

                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            End If

            ' Create the command.
            Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                ' Add the parameters to the command.
                scCommand.Parameters.AddRange(aspParams)

                ' Create and fill the data table.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResult As New clsDtiTimeSheet
                        sdaAdapter.Fill(dtResult)
                        ' Extra matching rows are fetched but dropped, since only Rows(0) is
                        ' returned.
                        If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
                    End Using
                End Using

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' Row variant of the LIKE filter: string values become patterns, and the first matching row or
    ''' Nothing is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTimeSheet

        Try

            Dim alstrWhere As New List(Of String)
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

            For Each spParam As SqlClient.SqlParameter In aspParams

                If spParam.ParameterName.StartsWith("@") = False Then

                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                ' Again the Value's runtime type, not its declared SqlDbType, selects LIKE or =.
                If TypeOf (spParam.Value) Is String Then
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alstrWhere.Count > 0 Then

                ' Add the "WHERE" clause to the SQL expression.

                striSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

            End If

            ' Create the command.
            Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                ' Add the parameters to the command.
                scCommand.Parameters.AddRange(aspParams)

                ' Create and fill the data table.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResult As New clsDtiTimeSheet
                        sdaAdapter.Fill(dtResult)
                        ' The result is assigned to GetDataRowLike, the name of this function, so
                        ' it becomes the return value.
                        If dtResult.Rows.Count > 0 Then GetDataRowLike = dtResult.Rows(0)
                    End Using
                End Using

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            ' The message prefix is GetDataRow, the same as in the equality row methods.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ''' <summary>
    ''' Single-ID lookup on the caller's connection; returns the row, or Nothing when no row has
    ''' that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidTimeSheetID As Guid) As clsDriTimeSheet

        Try

            ' Create the SQL statement.
            Dim striSQL As String = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID"

            ' Create the command.
            Using scCommand As New SqlClient.SqlCommand(striSQL, scConnection)

                ' Add the parameters to the command.
                scCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

                ' Create and fill the data table.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResult As New clsDtiTimeSheet
                        sdaAdapter.Fill(dtResult)
                        ' Any rows after the first are ignored, so this returns exactly one row or
                        ' none.
                        If dtResult.Rows.Count > 0 Then GetDataRow = dtResult.Rows(0)
                    End Using
                End Using

            End Using

        Catch excpError As Threading.ThreadAbortException
            Throw
        Catch excpError As Exception
            ' The caller's connection is not disposed here, even on failure; it stays owned by the
            ' caller.
            Throw New ApplicationException("clsDbiTimeSheet.GetDataRow: Error retrieving data from table ""iTimeSheet"": " & excpError.Message, excpError)
        End Try

    End Function

    ' Accepts only known columns of the table, each optionally followed by ASC or DESC.
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

        ' These allowed names have to stay in step with the SELECT lists above; a column added
        ' there needs adding here too.
        Dim astrColumns() As String = {"TimeSheetID", "TimeSheetDate", "ContactID", "JobID", "TaskID", "TimeSheetStartDate", "ItemID", "TimeSheetSerial", "TimeSheetActionID"}

        ' Nothing is rejected first. An empty string is rejected in the loop, because it splits
        ' into one empty part with no tokens.
        If strOrderBy Is Nothing Then
            Throw New ApplicationException("Invalid sort expression.")
        End If

        ' Each comma-separated part is checked on its own. E.g. "TimeSheetDate DESC, [JobID]"
        ' gives parts "TimeSheetDate DESC" and " [JobID]", with tokens {TimeSheetDate, DESC} and
        ' {[JobID]}.
        For Each strPart As String In strOrderBy.Split(","c)
            Dim astrTokens() As String = strPart.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            ' Each part must be a column name with at most one direction word. A trailing comma
            ' leaves an empty part (0 tokens), and "JobID ASC x" has 3 tokens; both throw.
            If astrTokens.Length < 1 OrElse astrTokens.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrTokens(0)
            ' Brackets are removed only when both are present and something lies between them, so
            ' "[JobID]" becomes JobID, while "[]" or "[JobID" is left as is and fails the lookup
            ' below.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The name is compared case-insensitively, so "jobid" is accepted.
            If Not astrColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' The optional second token must be ASC or DESC, in any letter case.
            If astrTokens.Length = 2 AndAlso Not (String.Equals(astrTokens(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrTokens(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next

        ' The caller's text is returned unchanged, keeping its spacing, brackets and case, since
        ' every part has passed the checks above.
        Return strOrderBy

    End Function

End Class
