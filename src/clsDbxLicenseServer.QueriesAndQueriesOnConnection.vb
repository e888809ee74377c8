' Reads rows of the xLicenseServer table (LicenseServerKey, LicenseServerValue, LicenseServerDate)
' through ADO.NET. It returns them as a typed data set, a typed data table or a single typed data
' row. The data-set methods open their own connection from ApplicationVariables.gConnectionString.
' The data-row and data-table methods run on a connection the caller supplies and leave opening
' and closing it to the adapter. The ParamArray overloads turn each SqlParameter name into a
' column test joined with AND, so parameter names must match column names. Every method lets
' ThreadAbortException pass unchanged and wraps any other failure in an ApplicationException that
' keeps the original as its inner exception.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxLicenseServer

#Region "GetDataSet"

    ''' <summary>
    ''' Opens a new connection, fetches the rows whose LicenseServerKey equals the argument and
    ''' returns them in a new clsDsxLicenseServer. When the call succeeds the result is never
    ''' Nothing; with no match it simply holds no rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strLicenseServerKey As String) As clsDsxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

            '== Retrieve the records.

            Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, connection)
                    ' AddWithValue infers the SQL type from the .NET String, so the key is sent as
                    ' nvarchar. A Nothing key leaves the parameter without a value, which SQL
                    ' Server rejects, and that error comes back wrapped by the Catch below.
                    cmdSqlCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                    Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                        ' Assigning to the function's own name sets its return value. Fill then
                        ' adds rows to the set's table named xLicenseServer, and creates that
                        ' table if the set has none by that name.
                        GetDataSet = New clsDsxLicenseServer
                        daSqlDataAdapter.Fill(GetDataSet, "xLicenseServer")
                    End Using
                End Using
                ' The enclosing Using still disposes the connection if Open or Fill throws before
                ' this line is reached.
                connection.Close()
            End Using

        Catch tex As Threading.ThreadAbortException
            ' Rethrowing here keeps a thread abort from being wrapped by the next Catch, so
            ' callers still see the original exception type.
            Throw
        Catch ex As Exception
            ' Any other failure, including a failed Open or a SQL error, is rewrapped with the
            ' method and table named in the message and the original kept as InnerException.
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same keyed lookup as GetDataSet, but strOrderBy is placed into the SQL text as is, after the
    ''' WHERE clause. It must therefore be a valid ORDER BY list such as [LicenseServerDate] DESC;
    ''' an empty or malformed value makes the query fail and surfaces as the wrapped
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal strLicenseServerKey As String) As clsDsxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey ORDER BY " & strOrderBy

            '== Retrieve the records.

            Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, connection)
                    ' The key is still passed as a parameter even though the sort text is
                    ' concatenated, so only strOrderBy changes the SQL text.
                    cmdSqlCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                    Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                        GetDataSetSort = New clsDsxLicenseServer
                        daSqlDataAdapter.Fill(GetDataSetSort, "xLicenseServer")
                    End Using
                End Using
                connection.Close()
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataSet: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query and returns the same result as GetDataSet: a new data set holding the
    ''' rows for one key, or no rows when the key is absent.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal strLicenseServerKey As String) As clsDsxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

            '== Retrieve the records.

            Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, connection)
                    cmdSqlCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                    Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                        GetRecord = New clsDsxLicenseServer
                        daSqlDataAdapter.Fill(GetRecord, "xLicenseServer")
                    End Using
                End Using
                connection.Close()
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetRecord: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                ' This check runs before any SQL is sent. The exception it throws is caught by
                ' this method's own Catch and reaches the caller nested inside the general
                ' retrieval ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name. The rest goes into brackets exactly
                ' as written, so it must match a real column or the query fails when it runs.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then
                ' For example, parameters @LicenseServerKey and @LicenseServerValue give WHERE
                ' [LicenseServerKey] = @LicenseServerKey AND [LicenseServerValue] =
                ' @LicenseServerValue.
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If

            '== Retrieve the records.

            Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, connection)
                    ' The same SqlParameter objects that named the columns now supply the values.
                    ' Once added they belong to this command's collection, and a parameter already
                    ' held by another collection cannot be added again, so callers need fresh
                    ' parameter objects for each call.
                    cmdSqlCommand.Parameters.AddRange(aspParams)
                    Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                        GetRecord = New clsDsxLicenseServer
                        ' A new set is created on each call, so results from earlier calls are not
                        ' touched.
                        daSqlDataAdapter.Fill(GetRecord, "xLicenseServer")
                    End Using
                End Using
                connection.Close()
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetRecord: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TypeOf ... Is String is False for Nothing and DBNull, so those values fall to
                ' the '=' branch, as do dates and numbers.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then
                ' Mixed clauses are joined the same way, e.g. [LicenseServerKey] LIKE
                ' @LicenseServerKey AND [LicenseServerDate] = @LicenseServerDate.
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If

            '== Retrieve the records.

            Using connection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                connection.Open()
                Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, connection)
                    cmdSqlCommand.Parameters.AddRange(aspParams)
                    Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                        GetRecordLike = New clsDsxLicenseServer
                        daSqlDataAdapter.Fill(GetRecordLike, "xLicenseServer")
                    End Using
                End Using
                connection.Close()
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetRecord: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "DataRow"

    ''' <summary>
    ''' Reads the whole table on the caller's connection and returns only its first row as a typed
    ''' row, or Nothing when the table is empty. The query has no ORDER BY, so which row comes first
    ''' is not guaranteed.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxLicenseServer.clsDrxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"

            '== Retrieve the records.

            Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                ' The connection is neither opened nor closed here. SqlDataAdapter.Fill opens a
                ' closed connection for the call and closes it again, and leaves an already open
                ' one open.
                Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                    ' Disposing the table at End Using does not clear its rows, so the returned
                    ' row keeps its values.
                    Using dtbAdapter As New clsDbxLicenseServer.clsDtxLicenseServer
                        daSqlDataAdapter.Fill(dtbAdapter)
                        ' When no row was read the assignment is skipped and the function returns
                        ' Nothing, so callers must test for Nothing.
                        If dtbAdapter.Rows.Count > 0 Then
                            ' DirectCast relies on the typed table producing clsDrxLicenseServer
                            ' rows. Any rows after the first are dropped.
                            GetDataRow = DirectCast(dtbAdapter.Rows.Item(0), clsDbxLicenseServer.clsDrxLicenseServer)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetRecord with the first-row result of
    ''' GetDataRow. It uses the caller's connection and returns Nothing when no row matches.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxLicenseServer.clsDrxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Produces the same "[column] = @column" clause as in GetRecord, so a parameter's
                ' name decides which column it filters.
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If

            '== Retrieve the records.

            Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                ' The parameters join the command only after the SQL text has been built from
                ' their names.
                cmdSqlCommand.Parameters.AddRange(aspParams)
                Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                    Using dtbAdapter As New clsDbxLicenseServer.clsDtxLicenseServer
                        daSqlDataAdapter.Fill(dtbAdapter)
                        If dtbAdapter.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtbAdapter.Rows.Item(0), clsDbxLicenseServer.clsDrxLicenseServer)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters with LIKE as GetRecordLike does, on the caller's connection, and returns the first
    ''' matching row or Nothing. With wildcards several rows may match, and all but the first are
    ''' dropped.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxLicenseServer.clsDrxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A string pattern such as "L%" matches by prefix, while a numeric or date
                ' parameter still needs an exact value.
                If TypeOf spParam.Value Is String Then
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If

            '== Retrieve the records.

            Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                cmdSqlCommand.Parameters.AddRange(aspParams)
                Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                    Using dtbAdapter As New clsDbxLicenseServer.clsDtxLicenseServer
                        daSqlDataAdapter.Fill(dtbAdapter)
                        If dtbAdapter.Rows.Count > 0 Then
                            GetDataRowLike = DirectCast(dtbAdapter.Rows.Item(0), clsDbxLicenseServer.clsDrxLicenseServer)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Looks up one key on the caller's connection and returns the first row for that key, or
    ''' Nothing when there is none.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal strLicenseServerKey As String) As clsDbxLicenseServer.clsDrxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

            '== Retrieve the records.

            Using cmdSqlCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                ' Added by name, so it binds to the @LicenseServerKey placeholder in the query
                ' text.
                cmdSqlCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
                Using daSqlDataAdapter As New SqlClient.SqlDataAdapter(cmdSqlCommand)
                    Using dtbAdapter As New clsDbxLicenseServer.clsDtxLicenseServer
                        daSqlDataAdapter.Fill(dtbAdapter)
                        If dtbAdapter.Rows.Count > 0 Then
                            GetDataRow = DirectCast(dtbAdapter.Rows.Item(0), clsDbxLicenseServer.clsDrxLicenseServer)
                        End If
                    End Using
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataRow: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "DataTable"

    ''' <summary>
    ''' Returns every row of the table in a new typed table, using the caller's connection. When the
    ''' table has no rows the result is an empty table, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxLicenseServer.clsDtxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.

            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"

            '== Retrieve the records.

            Using scCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                Using daDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' Fill adds rows to the table created on the line above, so each call returns
                    ' a separate table.
                    daDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Works like GetDataTable but appends strOrderBy verbatim, so its text alone decides the row
    ''' order. In this overload strOrderBy comes before the connection argument.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbxLicenseServer.clsDtxLicenseServer

        Dim strSqlCommand As String


        Try

            '== Parepare command.
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer] ORDER BY " & strOrderBy

            '== Retrieve the records.

            Using scCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                Using daDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' The connection's open or closed state after the call is the same as before
                    ' it, because Fill restores a connection it had to open.
                    daDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Builds the equality filter from parameter names as in GetRecord, on the caller's connection.
    ''' It returns all matching rows, or the whole table when no parameters are given.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxLicenseServer.clsDtxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If

            '== Retrieve the records.

            Using scCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using dtaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTable = New clsDbxLicenseServer.clsDtxLicenseServer
                    ' With no matches the new table is returned empty, never Nothing.
                    dtaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Filters as the ParamArray GetDataTable does and then sorts by strOrderBy, which again goes
    ''' into the SQL text verbatim.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxLicenseServer.clsDtxLicenseServer

        Dim lstWhereClauses As List(Of String)
        Dim spParam As SqlParameter
        Dim strSqlCommand As String


        Try

            '== Parepare command.

            lstWhereClauses = New List(Of String)
            strSqlCommand = "SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] FROM [xLicenseServer]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then
                strSqlCommand = strSqlCommand & " WHERE " & Strings.Join(lstWhereClauses.ToArray(), " AND ")
            End If
            ' ORDER BY must follow the WHERE clause, so it is appended only after the filter is
            ' complete. For example, one parameter @LicenseServerKey with "[LicenseServerDate]"
            ' yields ... WHERE [LicenseServerKey] = @LicenseServerKey ORDER BY
            ' [LicenseServerDate].
            strSqlCommand = strSqlCommand & " ORDER BY " & strOrderBy

            '== Retrieve the records.

            Using scCommand As New SqlClient.SqlCommand(strSqlCommand, scConnection)
                ' The parameters only bind the WHERE placeholders; none of them affect the ORDER
                ' BY part.
                scCommand.Parameters.AddRange(aspParams)
                Using daDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDbxLicenseServer.clsDtxLicenseServer
                    daDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch tex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLicenseServer.GetDataTable: Error retrieving data from table ""xLicenseServer"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
