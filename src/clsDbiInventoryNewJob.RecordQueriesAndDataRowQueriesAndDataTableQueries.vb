' Reads rows of the iInventoryNewJob table through SqlClient and returns them as a filled data
' set, a single typed row, or a whole typed table. Each variant starts from the same eight-column
' SELECT. Where SqlParameter filters are given, it turns every parameter name into a column test,
' and these tests are joined with AND, so a caller names each parameter after its column with a
' leading '@'. The Like variants switch to LIKE for parameters that hold strings. GetRecord and
' GetRecordLike open their own connection from gConnectionString, while the rest run on the
' connection the caller passes in. All of them rethrow a thread abort unchanged and wrap any other
' failure in an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewJob

    '' <summary>
    '' Populates a data set from the table 'iInventoryNewJob' using the supplied parameters as filters.
    '' </summary>
    '' <param name="aspParams">An array of SqlParameter objects.</param>
    '' <returns>A data set filled by the SqlDataAdapter with the matching rows.</returns>
    friend shared function GetRecord(byval ParamArray aspParams() as SqlParameter) as clsDsiInventoryNewJob
        ' The whole body sits in one Try, so even the '@' check below lands in the general Catch.
        ' The caller therefore receives it wrapped, with this method's name prefixed to its
        ' message.
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                ' Every parameter must begin with '@', and the first one that does not stops the
                ' whole query before any SQL is sent.
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                ' Trim strips '@' from both ends, so a parameter named @InventoryNewJobSite
                ' becomes the test [InventoryNewJobSite] = @InventoryNewJobSite. The name must
                ' therefore match a column exactly, or the server rejects the query.
                arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] = " & scmParam.ParameterName)
            next

            ' With no parameters the list is empty and no WHERE is added, so every row of the
            ' table is returned. Two parameters give, for example, WHERE [InventoryNewJobNo] =
            ' @InventoryNewJobNo AND [InventoryNewJobSite] = @InventoryNewJobSite.
            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            ' This overload takes no connection. It builds one from the shared gConnectionString
            ' for this single read and disposes of it when the block ends.
            using scConnection as new SqlConnection(gConnectionString)
                scConnection.Open
                using scmCommand as new SqlCommand(strSql, scConnection)
                    ' The caller's own SqlParameter objects are attached to the command. They
                    ' supply the values for the placeholders written into the WHERE text, so only
                    ' names, never values, become part of the SQL string.
                    scmCommand.Parameters.AddRange(aspParams)
                    using sdaAdapter as new SqlDataAdapter(scmCommand)
                        ' The function's return variable is filled directly, and Fill loads the
                        ' rows into a table named iInventoryNewJob inside the new data set.
                        GetRecord = New clsDsiInventoryNewJob
                        sdaAdapter.Fill(GetRecord, "iInventoryNewJob")
                    end using
                end using
                scConnection.Close
            end using
        catch tae as Threading.ThreadAbortException
            ' A thread abort is passed on as it is rather than being wrapped like the other errors
            ' below.
            throw
        catch ex as Exception
            ' Any other failure, including SQL errors and a bad parameter name, becomes an
            ' ApplicationException that carries the original as InnerException.
            throw new ApplicationException("clsDbiInventoryNewJob.GetRecord: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    '' <summary>
    '' Populates a data set from the table 'iInventoryNewJob' using the supplied parameters as filters, with "LIKE" comparison for strings.
    '' </summary>
    '' <param name="aspParams">An array of SqlParameter objects.</param>
    '' <returns>A data set filled by the SqlDataAdapter with the matching rows.</returns>
    friend shared function GetRecordLike(byval ParamArray aspParams() as SqlParameter) as clsDsiInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                ' Only parameters whose Value is a String use LIKE; numbers, dates and a Nothing
                ' value fall to the equality branch. The code adds no wildcards, so a value such
                ' as 'North%' must carry them itself. A string without % or _ selects much as an
                ' equality test would.
                if TypeOf(scmParam.Value) is string then
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] LIKE " & scmParam.ParameterName)
                else
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] = " & scmParam.ParameterName)
                end if
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            ' As in GetRecord, a private connection is opened from gConnectionString and closed
            ' when the block ends.
            using scConnection as new SqlConnection(gConnectionString)
                scConnection.Open
                using scmCommand as new SqlCommand(strSql, scConnection)
                    scmCommand.Parameters.AddRange(aspParams)
                    using sdaAdapter as new SqlDataAdapter(scmCommand)
                        GetRecordLike = New clsDsiInventoryNewJob
                        sdaAdapter.Fill(GetRecordLike, "iInventoryNewJob")
                    end using
                end using
                scConnection.Close
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetRecord: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    '' <summary>
    '' Returns the first row from 'iInventoryNewJob'.
    '' </summary>
    '' <param name="scConnection">The SqlConnection object to use for retrieving the record.</param>
    '' <returns>A Data Transfer object of type clsDriInventoryNewJob.</returns>
    friend shared function GetDataRow(byval scConnection as SqlConnection) as clsDriInventoryNewJob
        ' The query has no WHERE or ORDER BY, so the row returned is simply the first one the
        ' server sends back.
        try
            dim strSql as string = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            ' The connection comes from the caller and is not opened here. SqlDataAdapter.Fill
            ' opens a closed connection for the read and closes it again afterwards, and it leaves
            ' an already open one open.
            using scmCommand as new SqlCommand(strSql, scConnection)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    using dtiTemp as new clsDtiInventoryNewJob
                        sdaAdapter.Fill(dtiTemp)
                        ' When the table is empty the assignment is skipped and the function
                        ' returns Nothing, so callers must test the result. Otherwise Rows(0) is
                        ' returned as the typed clsDri row.
                        if dtiTemp.Rows.Count > 0 then GetDataRow = dtiTemp.Rows(0)
                    end using
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    '' <summary>
    '' Returns the first matching row from 'iInventoryNewJob'.
    '' </summary>
    '' <param name="scConnection">The SqlConnection object to use for retrieving the record.</param>
    '' <returns>A Data Transfer object of type clsDriInventoryNewJob.</returns>
    friend shared function GetDataRow(byval scConnection as SqlConnection, byval ParamArray aspParams as SqlParameter()) as clsDriInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                ' This uses the same name-to-column mapping as GetRecord: every parameter becomes
                ' an equality test, and the tests are joined with AND.
                arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] = " & scmParam.ParameterName)
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            using scmCommand as new SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    using dtiTemp as new clsDtiInventoryNewJob
                        sdaAdapter.Fill(dtiTemp)
                        ' Several rows may match, but only the first is returned, and Nothing is
                        ' returned when none match.
                        if dtiTemp.Rows.Count > 0 then GetDataRow = dtiTemp.Rows(0)
                    end using
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    '' <summary>
    '' Returns the first matching row from 'iInventoryNewJob', with "LIKE" comparison for strings.
    '' </summary>
    '' <param name="scConnection">The SqlConnection object to use for retrieving the record.</param>
    '' <returns>A Data Transfer object of type clsDriInventoryNewJob.</returns>
    friend shared function GetDataRowLike(byval scConnection as SqlConnection, byval ParamArray aspParams as SqlParameter()) as clsDriInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                ' String values produce LIKE and all others produce '=', exactly as in
                ' GetRecordLike.
                if TypeOf(scmParam.Value) is string then
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] LIKE " & scmParam.ParameterName)
                else
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new char() {"@"c}) & "] = " & scmParam.ParameterName)
                end if
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            using scmCommand as new SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    using dtiTemp as new clsDtiInventoryNewJob
                        sdaAdapter.Fill(dtiTemp)
                        ' The result is the first row that matches, or Nothing if the filters
                        ' select no rows.
                        if dtiTemp.Rows.Count > 0 then GetDataRowLike = dtiTemp.Rows(0)
                    end using
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    ''' <summary>
    ''' Looks up one job by its InventoryNewJobID. The query text is fixed, and only the ID travels
    ''' as a parameter.
    ''' </summary>
    friend shared function GetDataRow(byval scConnection as SqlConnection, byval lngInventoryNewJobID as Long) as clsDriInventoryNewJob
        try
            dim strSql as string = _
            "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] " & _
            "FROM [iInventoryNewJob] " & _
            "WHERE [InventoryNewJobID] = @InventoryNewJobID"

            using scmCommand as new SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                scmCommand.Parameters.AddWithValue("@InventoryNewJobID", lngInventoryNewJobID)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    using dtiTemp as new clsDtiInventoryNewJob
                        sdaAdapter.Fill(dtiTemp)
                        ' If no job has that ID, the assignment never happens and the result stays
                        ' Nothing.
                        if dtiTemp.Rows.Count > 0 then GetDataRow = dtiTemp.Rows(0)
                    end using
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataRow: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    ''' <summary>
    ''' Returns every row of iInventoryNewJob in a new typed table, with no filter or sort. An empty
    ''' source table yields a table with zero rows rather than Nothing.
    ''' </summary>
    friend shared function GetDataTable(byval scConnection as SqlConnection) as clsDtiInventoryNewJob
        try
            dim strSql as string = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            using scmCommand as new SqlCommand(strSql, scConnection)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    GetDataTable = New clsDtiInventoryNewJob
                    sdaAdapter.Fill(GetDataTable)
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function
    ''' <summary>
    ''' strOrderBy is appended to the SQL text as it stands, so it must name the columns and
    ''' directions itself, for example '[InventoryNewJobDate] DESC, [InventoryNewJobNo]'.
    ''' </summary>
    friend shared function GetDataTableSort(ByVal strOrderBy As String, byval scConnection as SqlConnection) as clsDtiInventoryNewJob
        try
            ' The pattern admits only letters, digits, underscores, whitespace, square brackets,
            ' commas and periods. A sort string that contains a quote, semicolon, dash or
            ' parenthesis is refused before any SQL runs. The check is skipped when strOrderBy is
            ' Nothing.
            if strOrderBy isnot nothing andalso not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") then throw new ApplicationException("Invalid sort expression: " & strOrderBy)
            dim strSql as string = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob] ORDER BY " & strOrderBy

            using scmCommand as new SqlCommand(strSql, scConnection)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    GetDataTableSort = New clsDtiInventoryNewJob
                    sdaAdapter.Fill(GetDataTableSort)
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    ''' <summary>
    ''' Returns all rows whose columns equal the given parameters. With no parameters, no WHERE is
    ''' added and it returns the same rows as the unfiltered overload.
    ''' </summary>
    friend shared function GetDataTable(byval scConnection as SqlConnection, byval ParamArray aspParams() as SqlParameter) as clsDtiInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                arlParams.Add("[" & scmParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & scmParam.ParameterName)
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            using scmCommand as new SqlCommand(strSql, scConnection)
                ' The caller's parameter objects supply the values for the placeholders built from
                ' their names above.
                scmCommand.Parameters.AddRange(aspParams)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    GetDataTable = New clsDtiInventoryNewJob
                    sdaAdapter.Fill(GetDataTable)
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function
    ''' <summary>
    ''' Combines the equality filter of GetDataTable with the ORDER BY handling of the other
    ''' GetDataTableSort.
    ''' </summary>
    friend shared function GetDataTableSort(ByVal strOrderBy As String, byval scConnection as SqlConnection, byval ParamArray aspParams() as SqlParameter) as clsDtiInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                arlParams.Add("[" & scmParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & scmParam.ParameterName)
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")
            ' The sort string is checked after the WHERE text is built but before the command is
            ' created, so a rejected sort sends nothing to the server.
            if strOrderBy isnot nothing andalso not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") then throw new ApplicationException("Invalid sort expression: " & strOrderBy)
            ' ORDER BY must follow WHERE in SQL, which is why it is appended only after the filter
            ' clause has been added.
            strSql += " ORDER BY " & strOrderBy

            using scmCommand as new SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    GetDataTableSort = New clsDtiInventoryNewJob
                    sdaAdapter.Fill(GetDataTableSort)
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

    ''' <summary>
    ''' This is the table form of the Like search: string-valued parameters filter with LIKE and the
    ''' others with '=', all joined by AND. Every matching row is returned, not only the first.
    ''' </summary>
    friend shared function GetDataTableLike(byval scConnection as SqlConnection, byval ParamArray aspParams() as SqlParameter) as clsDtiInventoryNewJob
        try
            dim strSql as string
            dim arlParams as new List(of String)

            strSql = "SELECT [InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate] FROM [iInventoryNewJob]"

            for each scmParam as SqlParameter in aspParams
                if not scmParam.ParameterName.StartsWith("@") then throw new ApplicationException("Parameter name missing leading '@'. Parameter: " & scmParam.ParameterName)
                if TypeOf(scmParam.Value) is string then
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new Char() {"@"c}) & "] LIKE " & scmParam.ParameterName)
                else
                    arlParams.Add("[" & scmParam.ParameterName.Trim(new Char() {"@"c}) & "] = " & scmParam.ParameterName)
                end if
            next

            if arlParams.Count > 0 then strSql &= " WHERE " & join(arlParams.ToArray, " AND ")

            using scmCommand as new SqlCommand(strSql, scConnection)
                ' The parameter names, not their values, went into the SQL text; the values reach
                ' the server only through these attached parameters.
                scmCommand.Parameters.AddRange(aspParams)
                using sdaAdapter as new SqlDataAdapter(scmCommand)
                    GetDataTableLike = New clsDtiInventoryNewJob
                    ' If nothing matches, the new table is still returned, just with zero rows.
                    sdaAdapter.Fill(GetDataTableLike)
                end using
            end using
        catch tae as Threading.ThreadAbortException
            throw
        catch ex as Exception
            throw new ApplicationException("clsDbiInventoryNewJob.GetDataTable: Error retrieving data from table ""iInventoryNewJob"": " & ex.Message, ex)
        end try
    end function

End Class
