Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJobCopyRegister

    ''' <summary>
    ''' Pattern for a supplied "ORDER BY" clause: column names, optionally bracketed,
    ''' each optionally followed by ASC or DESC, separated by commas.
    ''' </summary>
    Private Shared ReadOnly rxOrderBy As New Regex( _
        "^\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\s+(ASC|DESC))?)*\s*\z", _
        RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Reject an "ORDER BY" clause that is not a plain list of columns.
    ''' </summary>
    Private Shared Sub CheckOrderBy(ByVal strOrderBy As String)
        ' Null, empty or blank text fails the pattern, which needs at least one column name. Only
        ' names (plain or bracketed), commas, spaces and ASC or DESC pass. "\z" is used rather
        ' than "$" so a trailing newline does not pass. For example "[JobCopyRegisterDate] DESC,
        ' JobCopyRegisterID" passes, while "LEN(JobCopyRegisterTo)" or "JobCopyRegisterDate DESC
        ' TOP" fail. Names are not checked against the table, so an unknown column passes here and
        ' fails at the server.
        If strOrderBy Is Nothing OrElse Not rxOrderBy.IsMatch(strOrderBy) Then _
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
    End Sub

#Region " Retrieve Data Methods "

    ''' <summary>
    ''' Get a single row matching the supplied primary key value.
    ''' If no row found then Null will be returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriJobCopyRegister
        Dim driOutput As clsDriJobCopyRegister = Nothing

        Try
            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            ' Also, all field comparisons MUST be exact for the search to find 
            '       records (i.e. wildcard comparisons are not supported.)
            For Each prmItem As SqlParameter In aspParams
                ' This check runs before any parameter is added or any SQL is sent. Its exception
                ' is caught below and wrapped again, so callers see it as the InnerException of
                ' this method's ApplicationException.
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                ' The parameter name minus its "@" becomes the column name, so it must match a
                ' column of iJobCopyRegister. For example "@JobCopyRegisterFrom" gives
                ' "[JobCopyRegisterFrom] = @JobCopyRegisterFrom". Because the parameter name
                ' doubles as the column name, each column can appear only once; a repeated name
                ' declares the same SQL variable twice and the command fails.
                saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
            Next
            ' With no parameters no WHERE is added, so the whole table is read and its first row
            ' is returned, not Nothing.
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' An SqlParameter can belong to only one command's collection at a time, so the
                ' objects passed in should not already be attached to another command.
                cmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtiOutput As New clsDtiJobCopyRegister()
                        ' Run the query. (Should only return a single row.)
                        sdaAdapter.Fill(dtiOutput)

                        ' Only 1 row should match the supplied primary key.
                        If (dtiOutput.Rows.Count > 0) Then _
                            driOutput = dtiOutput.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so the general handler below does not
            ' wrap it.
            Throw

        Catch exError As Exception
            ' Any other failure is wrapped with the original kept as InnerException, so callers
            ' need only catch ApplicationException.
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        ' Nothing when the query returned no rows.
        Return driOutput
    End Function

    ''' <summary>
    ''' Get the first matching row based on supplied parameters.
    ''' LIKE comparisons will be used for string fields.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDriJobCopyRegister
        Dim driOutput As clsDriJobCopyRegister = Nothing

        Try
            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            For Each prmItem As SqlParameter In aspParams
                ' As in the exact-match version, the name check comes before the parameters are
                ' added to the command.
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                ' The choice follows the runtime type of Value, not the parameter's SqlDbType. A
                ' string parameter whose Value is Nothing or DBNull.Value gets "=" rather than
                ' LIKE. String values are passed unchanged, so "%" and "_" act as wildcards and a
                ' value with neither matches exactly; e.g. "AB%" matches any text starting with
                ' "AB".
                If TypeOf prmItem.Value Is String Then
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] LIKE " & prmItem.ParameterName)
                Else
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
                End If
            Next
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddRange(aspParams)

                ' No ORDER BY is sent, so which matching row comes first is decided by the server.
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtiOutput As New clsDtiJobCopyRegister()
                        ' Run the query.
                        sdaAdapter.Fill(dtiOutput)

                        ' Return the first matching row.
                        If (dtiOutput.Rows.Count > 0) Then _
                            driOutput = dtiOutput.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        ' Nothing when no row matched every parameter.
        Return driOutput
    End Function

    ''' <summary>
    ''' Get a single row matching the supplied primary key value.
    ''' If no row found then Null will be returned.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                      ByVal guidJobCopyRegisterID As Guid) As clsDriJobCopyRegister
        ' Stays Nothing when no row has the supplied ID.
        Dim driOutput As clsDriJobCopyRegister = Nothing

        Try
            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister] " & _
                    "WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' AddWithValue infers the UniqueIdentifier type from the Guid value.
                cmdCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    Using dtiOutput As New clsDtiJobCopyRegister()
                        ' Run the query. (Should only return a single row.)
                        sdaAdapter.Fill(dtiOutput)

                        ' Only 1 row should match the supplied primary key.
                        If (dtiOutput.Rows.Count > 0) Then _
                            driOutput = dtiOutput.Rows(0)
                    End Using
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return driOutput
    End Function

    ''' <summary>
    ''' Get all rows. Results are NOT sorted.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobCopyRegister
        ' Assigned only inside the Using. Any failure leaves through the Catch, so the Return
        ' below is reached only after the table was created and filled.
        Dim dtiOutput As clsDtiJobCopyRegister

        Try
            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' Fill opens a closed connection and closes it again afterwards, but leaves an
                ' already open one open. When a local transaction is pending on the connection,
                ' stTransaction must be that transaction or the command is rejected.
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function


    ''' <summary>
    ''' Get all rows. Results are sorted using supplied "ORDER BY" clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        ' The clause is validated before it is joined into the SQL text. A rejected clause throws
        ' and is wrapped below like any other failure.
        Try
            ' Check the supplied "ORDER BY" clause.
            CheckOrderBy(strOrderBy)

            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister] " & _
                    "ORDER BY " & strOrderBy

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching supplied parameters. Results are not sorted.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        ' Assigned only inside the Using; the Return is reached only after a successful Fill.
        Dim dtiOutput As clsDtiJobCopyRegister

        Try
            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            ' Also, all field comparisons MUST be exact for the search to find 
            '       records (i.e. wildcard comparisons are not supported.)
            For Each prmItem As SqlParameter In aspParams
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
            Next
            ' With no parameters this returns every row, the same as the parameterless overload.
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching supplied parameters. Results are sorted using supplied 
    ''' "ORDER BY" clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        ' The ORDER BY check runs before the parameter names are checked, so an invalid clause is
        ' reported first.
        Try
            ' Check the supplied "ORDER BY" clause.
            CheckOrderBy(strOrderBy)

            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            ' Also, all field comparisons MUST be exact for the search to find 
            '       records (i.e. wildcard comparisons are not supported.)
            For Each prmItem As SqlParameter In aspParams
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
            Next
            ' WHERE must come before ORDER BY, so the filter is appended first.
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Append the supplied "ORDER BY" clause.
            strQuery &= " ORDER BY " & strOrderBy

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching the supplied parameters. 
    ''' LIKE comparisons will be used for string fields.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        Try
            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            For Each prmItem As SqlParameter In aspParams
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                ' String values are compared with LIKE and all other types with "=". A string
                ' Value of Nothing or DBNull.Value is not a String here and so uses "=".
                If TypeOf prmItem.Value Is String Then
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] LIKE " & prmItem.ParameterName)
                Else
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
                End If
            Next
            ' With no parameters every row is returned.
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching the supplied parameters. Results are sorted using 
    ''' supplied "ORDER BY" clause.
    ''' LIKE comparisons will be used for string fields.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        ' The clause is validated first, then the filter is built, then ORDER BY is appended after
        ' WHERE.
        Try
            ' Check the supplied "ORDER BY" clause.
            CheckOrderBy(strOrderBy)

            ' Create the SELECT statement.
            ' (The clause will be built from the supplied search parameters.)
            Dim saClauseItems As New List(Of String)
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Append the supplied search parameters as the WHERE clause.
            ' (NB: All parameters are combined using the "AND" operator -
            '      i.e. the search will find records that match all parameters.)
            For Each prmItem As SqlParameter In aspParams
                If Not prmItem.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmItem.ParameterName)
                If TypeOf prmItem.Value Is String Then
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] LIKE " & prmItem.ParameterName)
                Else
                    saClauseItems.Add("[" & prmItem.ParameterName.Trim("@"c) & "] = " & prmItem.ParameterName)
                End If
            Next
            ' The filter is appended before ORDER BY, as the SQL grammar requires.
            If saClauseItems.Count > 0 Then _
                strQuery &= " WHERE " & Join(saClauseItems.ToArray, " AND ")

            ' Append the supplied "ORDER BY" clause.
            strQuery &= " ORDER BY " & strOrderBy

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching the supplied primary key value.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                        ByVal guidJobCopyRegisterID As Guid) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        Try
            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister] " & _
                    "WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' The ID is always sent as a parameter, so only the ORDER BY text is joined into
                ' the SQL.
                cmdCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows matching the supplied primary key value. Results are sorted
    ''' using supplied "ORDER BY" clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
                                            ByVal guidJobCopyRegisterID As Guid) As clsDtiJobCopyRegister
        Dim dtiOutput As clsDtiJobCopyRegister

        ' Only the ORDER BY text is joined into the SQL, and it is checked first; the ID stays a
        ' parameter.
        Try
            ' Check the supplied "ORDER BY" clause.
            CheckOrderBy(strOrderBy)

            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister] " & _
                    "WHERE [JobCopyRegisterID] = @JobCopyRegisterID " & _
                    "ORDER BY " & strOrderBy

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                cmdCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return table schema.
                    dtiOutput = New clsDtiJobCopyRegister()

                    ' Run the query and return the results.
                    sdaAdapter.Fill(dtiOutput)
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dtiOutput
    End Function

    ''' <summary>
    ''' Get all rows, unsorted. Results can be used for read-write and read-only 
    ''' purposes. NB: Table name has been set as "iJobCopyRegister" so update methods can be called 
    ''' directly.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobCopyRegister
        Dim dsOutput As clsDsiJobCopyRegister

        Try
            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister]"

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' The source table name given to Fill must equal the table name in
                ' clsDsiJobCopyRegister. With no table mappings the rows then load into that typed
                ' table rather than a new untyped one, which is what lets the data set go straight
                ' to update methods.
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return data set.
                    dsOutput = New clsDsiJobCopyRegister()

                    ' Run the query and return the results. (Table name added for DataSet use.)
                    sdaAdapter.Fill(dsOutput, "iJobCopyRegister")
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        Return dsOutput
    End Function

    ''' <summary>
    ''' Get all rows, sorted using the supplied "ORDER BY" clause.
    ''' Results can be used for read-write and read-only purposes.
    ''' NB: Table name has been set as "iJobCopyRegister" so update methods can be called directly.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiJobCopyRegister
        Dim dsOutput As clsDsiJobCopyRegister

        Try
            ' Check the supplied "ORDER BY" clause.
            CheckOrderBy(strOrderBy)

            ' Create the SELECT statement.
            Dim strQuery As String = _
                    "SELECT [JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
                    "FROM [iJobCopyRegister] " & _
                    "ORDER BY " & strOrderBy

            ' Initialise the command, adapter and table objects.
            Using cmdCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' The same table name rule applies here; sorting only affects the order rows are
                ' loaded in.
                Using sdaAdapter As New SqlDataAdapter(cmdCommand)
                    ' Initialise the return data set.
                    dsOutput = New clsDsiJobCopyRegister()

                    ' Run the query and return the results. (Table name added for DataSet use.)
                    sdaAdapter.Fill(dsOutput, "iJobCopyRegister")
                End Using
            End Using

        Catch exError As Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.GetDataSet: Error retrieving data from table ""iJobCopyRegister"": " & exError.Message, exError)
        End Try

        ' Only reached after a successful Fill, so the data set is never Nothing here.
        Return dsOutput
    End Function

#End Region

End Class
