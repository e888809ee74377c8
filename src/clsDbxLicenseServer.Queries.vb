' Reads rows of the xLicenseServer table, always the columns LicenseServerKey, LicenseServerValue
' and LicenseServerDate, into a new typed table or typed data set on each call. Each query builds
' its SQL text, opens its own connection from the shared application connection string, binds its
' parameters, fills the result through a SqlDataAdapter, and disposes everything before returning,
' so no state is kept between calls. The ParamArray variants turn each SqlParameter name into a
' column condition and join the conditions with AND; the Like variants use LIKE for String values;
' the Sort variants append the caller's text after ORDER BY. Failures reach the caller wrapped in
' an ApplicationException that names the method group and the table, while a ThreadAbortException
' is rethrown unchanged.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbxLicenseServer

#Region "Methods -- GetDataTable"

    ''' <summary>
    ''' Returns a new typed table with every row whose columns equal the given parameter values,
    ''' matched by parameter name; with no parameters the WHERE clause is left off and all rows come
    ''' back. A call with one String argument binds to the key overload further down, because a
    ''' String is not a SqlParameter.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLicenseServer
        Try
            ' Holds one condition per parameter, in argument order, so the WHERE clause lists
            ' columns in the order the caller passed them.
            Dim lspParameters As New List(Of String)

            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"

            ' Is the "asParameters" parameter used?
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name check runs before any connection is opened. The ApplicationException
                ' thrown here is itself caught by the general handler below and rethrown inside a
                ' second ApplicationException that carries the table message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name to form the column name, so
                ' "@LicenseServerValue" yields "[LicenseServerValue] = @LicenseServerValue"; a
                ' name that is not a column of the table gets past this point and fails only when
                ' SQL Server runs the query.
                lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If lspParameters.Count > 0 Then
                ' With parameters @LicenseServerKey and @LicenseServerDate this appends " WHERE
                ' [LicenseServerKey] = @LicenseServerKey AND [LicenseServerDate] =
                ' @LicenseServerDate", so a row is returned only when every condition holds.
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            ' Connect to the database.
            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened before Fill, so the adapter uses it as it is; the
                ' enclosing Using blocks dispose the adapter, command and connection however the
                ' method leaves, through the Return below or through an exception.
                spConnection.Open()

                ' Configure the SELECT command.
                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' Add the parameters.
                    spCommand.Parameters.AddRange(aspParams)

                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer

                        ' Fill runs the query and adds the result rows to the new table; when no
                        ' row matches, the caller still gets the empty table rather than Nothing.
                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            ' Any failure, whether from the name check, the connection or the query, reaches the
            ' caller as an ApplicationException whose message joins this prefix to the original
            ' message and whose InnerException keeps the original exception.
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters the same way as the ParamArray GetDataTable and appends strOrderBy unchanged after
    ''' ORDER BY, so it must be a complete sort list such as "[LicenseServerDate] DESC,
    ''' [LicenseServerKey]". Called with only the sort text, the ParamArray is empty and all rows
    ''' come back sorted.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLicenseServer
        Try
            Dim lspParameters As New List(Of String)

            ' Build SELECT statement.
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"

            ' Check for passed parameters, and add to the WHERE clause if required.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' The column name and the placeholder come from the same string, so each
                ' placeholder in the text has a matching SqlParameter that is added to the command
                ' below.
                lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            ' Append passed ORDER BY.
            strSql &= " ORDER BY " & strOrderBy

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' The parameters are attached after the SQL text is complete; SqlClient binds
                    ' them to the placeholders by name, so the order of aspParams does not affect
                    ' binding.
                    spCommand.Parameters.AddRange(aspParams)

                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer

                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            ' An empty or invalid strOrderBy makes the query fail at SQL Server, and that failure
            ' is wrapped here like any other error.
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like GetDataTable, but each parameter whose value is a String becomes a LIKE
    ''' condition, so the caller puts any wildcards in the value itself. For example "ABC%" matches
    ''' keys that start with ABC, and a value without % or _ matches only that text.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLicenseServer
        Try
            Dim lspParameters As New List(Of String)
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' The branch is chosen by the runtime type of Value. A Date, a number, Nothing or
                ' DBNull.Value is not a String and takes the equality branch, while a string that
                ' holds a date still goes to LIKE.
                If TypeOf (spParam.Value) Is String Then
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Mixed parameters combine into one clause. @LicenseServerKey = "A%" together with a
            ' Date in @LicenseServerDate gives "[LicenseServerKey] LIKE @LicenseServerKey AND
            ' [LicenseServerDate] = @LicenseServerDate".
            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    spCommand.Parameters.AddRange(aspParams)

                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer

                        ' Each call builds and returns a new table and nothing is cached, so every
                        ' call queries the database again.
                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE and equality rule of GetDataTableLike with the ORDER BY text of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxLicenseServer
        Try
            Dim lspParameters As New List(Of String)
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                If TypeOf (spParam.Value) Is String Then
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            ' This is appended last so that it follows the WHERE clause, as SQL requires; an empty
            ' strOrderBy leaves a bare ORDER BY and the query fails.
            strSql &= " ORDER BY " & strOrderBy

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    spCommand.Parameters.AddRange(aspParams)

                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer

                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    '************************************************************************************************************
    Friend Shared Function GetDataTable(ByVal strLicenseServerKey As String) As clsDtxLicenseServer
        ' Fetches the rows for one key with a fixed statement. The key is bound through
        ' AddWithValue, which types the parameter from the String value, so no name check or
        ' clause building is needed.
        Try
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"
            ' Connect to the database.
            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()
                ' Configure the SELECT command.
                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' Add the parameters.
                    spCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer
                        ' When no row has this key the returned table is empty; when several rows
                        ' share the key, all of them are returned.
                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function
    '*****************************************************************************************************************************
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal strLicenseServerKey As String) As clsDtxLicenseServer

        ' Single-key query with the caller's sort text appended after the WHERE clause. A call
        ' with two Strings picks this overload over the ParamArray one, because the second String
        ' does not convert to SqlParameter.
        Try
            ' Build SELECT statement.
            Dim strSql As String
            ' With strOrderBy "[LicenseServerDate] DESC" the statement ends "WHERE
            ' [LicenseServerKey] = @LicenseServerKey ORDER BY [LicenseServerDate] DESC".
            strSql = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey ORDER BY " & strOrderBy
            ' Connect to the database.
            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()
                ' Configure the SELECT command.
                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' Add the parameters.
                    spCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                    ' Fetch the data table.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dtxLicenseServer As New clsDtxLicenseServer
                        ' The sort order matters only when several rows share the key; for a
                        ' single row it has no effect.
                        spDataAdapter.Fill(dtxLicenseServer)
                        Return dtxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function
#End Region

#Region "Methods -- GetDataSet"

    ''' <summary>
    ''' Loads the whole table, unfiltered, into a new typed data set. A call with no arguments binds
    ''' here rather than to the ParamArray overload below, and both run the same query.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsxLicenseServer
        Try
            ' Build the SELECT string.
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            ' Connect to the database.
            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()
                ' Configure the SELECT command.
                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' Fetch the data set.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        ' Filling with a table name maps the result to the data set table called
                        ' "xLicenseServer", so callers read the rows through that table name.
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the whole table sorted by strOrderBy; a call with only the sort text binds here
    ''' rather than to the ParamArray overload.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String) As clsDsxLicenseServer
        Try
            ' Build SELECT statement.
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] ORDER BY " & strOrderBy
            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        ' Rows are added to the data set table in the order SQL Server returns
                        ' them, so the table keeps the requested sort.
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same equality-filtered query as the ParamArray GetDataTable, but the rows go into
    ''' the "xLicenseServer" table of a new data set instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLicenseServer
        Try
            Dim lspParameters As New List(Of String)
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' Every occurrence of a name adds its own condition, and all conditions are joined
                ' with AND.
                lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    spCommand.Parameters.AddRange(aspParams)

                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter plus the caller's sort text, returned in a data set; the WHERE clause is
    ''' built first and ORDER BY is appended after it.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLicenseServer
        Try
            Dim lspParameters As New List(Of String)

            ' Build SELECT statement.
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"

            ' Check for passed parameters, and add to the WHERE clause if required.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            ' Append passed ORDER BY.
            strSql &= " ORDER BY " & strOrderBy

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    spCommand.Parameters.AddRange(aspParams)

                    ' Fetch the data set.
                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Data-set counterpart of GetDataTableLike: String values become LIKE conditions, other values
    ''' become equality conditions, and all of them are joined with AND.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLicenseServer
        Try
            Dim lspParameters As New List(Of String)
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                ' For example, @LicenseServerValue = "%abc%" matches any value that contains abc,
                ' while the same parameter with an Integer value requires equality instead.
                If TypeOf (spParam.Value) Is String Then
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    ' The placeholders in the text were built from these same parameter names, so
                    ' this call supplies a value for each one in the WHERE clause.
                    spCommand.Parameters.AddRange(aspParams)

                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' The most general data-set query: LIKE for String values, equality otherwise, AND between
    ''' conditions, then the caller's ORDER BY text.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
      ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLicenseServer
        Try
            Dim lspParameters As New List(Of String)
            Dim strSql As String = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If

                If TypeOf (spParam.Value) Is String Then
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    lspParameters.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If lspParameters.Count > 0 Then
                strSql &= " WHERE " & Join(lspParameters.ToArray, " AND ")
            End If

            ' With @LicenseServerKey = "A%" and strOrderBy "[LicenseServerKey]", the statement
            ' ends "WHERE [LicenseServerKey] LIKE @LicenseServerKey ORDER BY [LicenseServerKey]".
            strSql &= " ORDER BY " & strOrderBy

            Using spConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                spConnection.Open()

                Using spCommand As New SqlClient.SqlCommand(strSql, spConnection)
                    spCommand.Parameters.AddRange(aspParams)

                    Using spDataAdapter As New SqlClient.SqlDataAdapter(spCommand)
                        Dim dsxLicenseServer As New clsDsxLicenseServer
                        spDataAdapter.Fill(dsxLicenseServer, "xLicenseServer")
                        Return dsxLicenseServer
                    End Using
                End Using
                spConnection.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Avoid logging ThreadAbortExceptions
            Throw
        Catch ex As Exception
            ' Errors are wrapped the same way as in the other data-set queries, so a caller that
            ' catches ApplicationException handles all of them alike; only ThreadAbortException
            ' passes through unchanged.
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try
    End Function
#End Region

End Class
