''' <summary>
''' Static class for retrieving data from the database table "iMYOBLogging"
''' </summary>
Partial Friend NotInheritable Class clsDbiMYOBLogging

    ''' <summary>
    ''' Retrieve a row of data from the database given a set of paramters and return data in a data row
    ''' </summary>
    ''' <param name="scConnection">SQLConnection used to run the query</param>
    ''' <param name="guidiMYOBLoggingID">Select column argument to find row with PK: iMYOBLoggingID</param>
    ''' <returns>Data row containing data values for the first row returned by the data query. Returns nothing if no rows matched the condition.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow( _
          ByVal scConnection As SqlClient.SqlConnection _
        , ByVal guidiMYOBLoggingID As System.Guid _
        ) _
        As clsDriMYOBLogging

        ' Stays Nothing unless the query returns a row, so callers must test the result for
        ' Nothing to detect an ID that is not in the table.
        Dim driMYOBLoggingRow As clsDriMYOBLogging = Nothing

        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]" & _
                " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

        ' The Catch order matters: ThreadAbortException is caught before the general Exception
        ' handler, so it is rethrown unchanged instead of being wrapped in an
        ' ApplicationException.
        Try

            'Create SQL Command 
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                'Add the parameter values to find data for
                scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' A fresh typed table is created on every call, so results never mix with rows
                    ' from earlier queries.
                    Using dtiMYOBLogging As New clsDtiMYOBLogging

                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards. An already open connection is left open, so a caller can run
                        ' several queries on one connection.
                        sdaAdapter.Fill(dtiMYOBLogging)

                        'Check to see if any data was returned
                        If dtiMYOBLogging.Rows.Count > 0 Then

                            ' Only the first row is kept. The cast relies on clsDtiMYOBLogging
                            ' holding clsDriMYOBLogging rows; if a row were of another type, the
                            ' InvalidCastException would be wrapped by the general catch below.
                            driMYOBLoggingRow = CType(dtiMYOBLogging.Rows(0), clsDriMYOBLogging)

                        End If

                    End Using

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' Any other failure, whether a SQL error, a closed or invalid connection, or a cast
            ' error, is rethrown as an ApplicationException. The method name and the inner message
            ' are prefixed, and the original is kept as InnerException for the stack trace.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        ' Returns the first matching row, or Nothing when the WHERE clause matched no rows.
        Return driMYOBLoggingRow

    End Function


    ''' <summary>
    ''' Checks that an ORDER BY clause holds only column names, brackets, commas, dots and spaces
    ''' </summary>
    Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

        ' Letters, digits, underscore, whitespace, square brackets, dots and commas are the only
        ' characters allowed. For example, "[MYOBLoggingDate] DESC, [MYOBLoggingCode]" passes,
        ' while "LEN([MYOBLoggingCode])" fails on its parentheses. Nothing skips the test, and an
        ' empty string matches because the pattern allows zero characters.
        If strOrderBy IsNot Nothing AndAlso Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]*$") Then
            ' Every caller runs this check inside its Try block, so this exception reaches the
            ' caller wrapped a second time by that method's general catch.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

    End Sub


    ''' <summary>
    ''' Returns every row of the table with no filter and no ORDER BY, so the row order is whatever
    ''' the server returns.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiMYOBLogging

        ' Assigned only inside the Using block. If anything fails before that, the catch rethrows,
        ' so the Return below never sees an unassigned table.
        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' The table is built here and not disposed, because ownership passes to the
                    ' caller through the return value.
                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' Wraps every failure except a thread abort in an ApplicationException that names this
            ' method and keeps the original as InnerException.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function


    ''' <summary>
    ''' Same query as the unfiltered GetDataTable, with strOrderBy appended verbatim after ORDER BY.
    ''' The text must therefore pass ValidateOrderBy and be a sort list the server accepts.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]" & _
                " ORDER BY " & strOrderBy

        Try

            ' The SQL string is built above, but this check runs before the command is created, so
            ' a rejected sort text never reaches the server.
            ValidateOrderBy(strOrderBy)

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' The message names GetDataTable, so failures from this overload appear under that
            ' name in logs and exception text.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Builds the WHERE clause from the parameters themselves: each parameter name without its '@'
    ''' is used as a column name, and the parameter's value is matched with "=". Conditions are
    ''' ANDed, so every given column must match.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                ' The leading '@' is required because the same name is used both as the SQL
                ' placeholder and, once stripped, as the column name.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' For example, a parameter named "@MYOBLoggingType" gives "[MYOBLoggingType] =
                ' @MYOBLoggingType". Trim strips '@' from both ends, so "@@x" would give the
                ' column "[x]".
                ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            ' With no parameters the list is empty and no WHERE is added, so every row is
            ' returned, just as in the connection-only overload.
            If ltxts.Count > 0 Then
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                ' AddRange attaches the caller's own SqlParameter objects. A SqlParameter can
                ' belong to only one parameter collection at a time, so callers should pass new
                ' parameter objects on each call.
                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' Errors from the '@' check above also end up here and are wrapped again with this
            ' prefix.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function


    ''' <summary>
    ''' Combines the equality WHERE clause with a validated ORDER BY. The clauses are appended in
    ''' that order because SQL requires ORDER BY to follow WHERE.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            If ltxts.Count > 0 Then
                ' Two parameters, @MYOBLoggingUser and @MYOBLoggingType, give " WHERE
                ' [MYOBLoggingUser] = @MYOBLoggingUser AND [MYOBLoggingType] = @MYOBLoggingType".
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Append ORDER BY
            ValidateOrderBy(strOrderBy)
            ' Validation runs before the sort text is concatenated, so an invalid clause throws
            ' before any command is built.
            strSqlSelect += " ORDER BY " & strOrderBy

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    ' Fill runs only after both clauses and all parameters are in place, so the
                    ' server receives one complete statement.
                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Like the parameter overload of GetDataTable, but the operator is chosen per parameter from
    ''' the runtime type of its Value.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Only String values get LIKE. The caller supplies any wildcards in the value
                ' itself; without a wildcard, LIKE compares the whole text.
                If TypeOf sp.Value Is String Then
                    ' For example, @MYOBLoggingCode with value "INV%" gives "[MYOBLoggingCode]
                    ' LIKE @MYOBLoggingCode" and matches codes that begin with "INV".
                    ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    ' Guid, date, numeric and other non-String values, including DBNull, fall
                    ' through to an exact "=" comparison.
                    ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            If ltxts.Count > 0 Then
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function


    ''' <summary>
    ''' Same LIKE and "=" rules as GetDataTableLike, followed by a validated ORDER BY appended after
    ''' the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                If TypeOf sp.Value Is String Then
                    ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & sp.ParameterName)
                Else
                    ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
                End If
            Next
            If ltxts.Count > 0 Then
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Append ORDER BY
            ValidateOrderBy(strOrderBy)
            ' strOrderBy must not begin with "ORDER BY" itself, since that keyword is already
            ' added here.
            strSqlSelect += " ORDER BY " & strOrderBy

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    ' The result can be empty; a typed table with zero rows is returned rather
                    ' than Nothing.
                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function

    ''' <summary>
    ''' Runs the same keyed query as GetDataRow, but returns the whole filled table: empty when the
    ''' ID is absent, instead of a single row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection _
        , ByVal guidiMYOBLoggingID As System.Guid _
        ) _
 As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]" & _
                " WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

        Try

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Select Column WHERE Parameters
                scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    ' The caller owns this table and is responsible for disposing it.
                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function


    ''' <summary>
    ''' Keyed lookup with a validated sort. The ORDER BY is part of the initial string, so it
    ''' follows the fixed WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal guidiMYOBLoggingID As System.Guid _
        ) _
 As clsDtiMYOBLogging

        Dim dtiMYOBLogging As clsDtiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]" & _
                " WHERE [iMYOBLoggingID] = @iMYOBLoggingID" & _
                " ORDER BY " & strOrderBy

        Try

            ' This runs after the string above is built but before the command exists, so invalid
            ' sort text throws before any SQL is sent.
            ValidateOrderBy(strOrderBy)

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Select Column WHERE Parameters
                scCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dtiMYOBLogging = New clsDtiMYOBLogging

                    sdaAdapter.Fill(dtiMYOBLogging)

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dtiMYOBLogging

    End Function


    ''' <summary>
    ''' Same unfiltered query as GetDataTable, but the rows are loaded into a new typed data set
    ''' instead of a standalone table.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsiMYOBLogging = New clsDsiMYOBLogging

                    ' Fill loads the rows into the data set table named "iMYOBLogging", creating
                    ' that table if the data set lacks it. Callers must read the results by that
                    ' name.
                    sdaAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' Message prefix names GetDataSet, matching this overload, and the original exception
            ' is kept as InnerException.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dsiMYOBLogging

    End Function


    ''' <summary>
    ''' Data set counterpart of the sorted GetDataTable: sort text is validated and appended
    ''' verbatim after ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging
        Dim strSql As String

        'Build the SQL statement 
        strSql = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]" & _
                " ORDER BY " & strOrderBy

        Try

            ' The check runs before the command is created, so a rejected clause never reaches the
            ' server; its exception is wrapped by the catch below.
            ValidateOrderBy(strOrderBy)

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsiMYOBLogging = New clsDsiMYOBLogging

                    ' Results go to the named "iMYOBLogging" table, as in every GetDataSet
                    ' overload.
                    sdaAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dsiMYOBLogging

    End Function

    ''' <summary>
    ''' Equality filter built from the parameter names, as in the ParamArray GetDataTable. Calling
    ''' it with no parameters returns all rows.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ' Column name and placeholder come from the same parameter name, so that name must
                ' match a real column or the server rejects the statement.
                ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            If ltxts.Count > 0 Then
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                ' The parameters are attached only after the WHERE text is complete, so every
                ' placeholder in the SQL has a matching parameter.
                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsiMYOBLogging = New clsDsiMYOBLogging

                    sdaAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        Return dsiMYOBLogging

    End Function


    ''' <summary>
    ''' Equality filter plus validated ORDER BY, loaded into a typed data set under the table name
    ''' "iMYOBLogging".
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiMYOBLogging

        Dim dsiMYOBLogging As clsDsiMYOBLogging
        Dim ltxts As New List(Of String)
        Dim strSqlSelect As String

        'Build the SQL statement 
        strSqlSelect = "SELECT " & _
                "[iMYOBLoggingID], " & _
                "[MYOBLoggingDate], " & _
                "[MYOBLoggingType], " & _
                "[MYOBLoggingCode], " & _
                "[MYOBLoggingDescription], " & _
                "[MYOBLoggingAmount], " & _
                "[MYOBLoggingUser], " & _
                "[MYOBLoggingError], " & _
                "[MYOBLoggingReceivedItemID]" & _
                " FROM [iMYOBLogging]"

        Try

            'Build the WHERE clause
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If

                ltxts.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & "] = " & sp.ParameterName)
            Next
            If ltxts.Count > 0 Then
                strSqlSelect += " WHERE " & Join(ltxts.ToArray, " AND ")
            End If

            'Append ORDER BY
            ValidateOrderBy(strOrderBy)
            ' Appended after the optional WHERE clause, so the statement stays valid whether or
            ' not any parameters were given.
            strSqlSelect += " ORDER BY " & strOrderBy

            'Create SQL Command
            Using scCommand As New SqlClient.SqlCommand(strSqlSelect, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                'Get the results
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

                    dsiMYOBLogging = New clsDsiMYOBLogging

                    sdaAdapter.Fill(dsiMYOBLogging, "iMYOBLogging")

                End Using

            End Using

        Catch ex1 As Threading.ThreadAbortException

            'Do not report this error because it is do to Response.Redirect()
            Throw

        Catch ex As Exception

            ' Wraps any failure from the '@' check, the sort check, the connection or the query,
            ' keeping the original as InnerException.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & ex.Message, ex)

        End Try

        ' Ownership of the data set passes to the caller, who reads it through its "iMYOBLogging"
        ' table.
        Return dsiMYOBLogging

    End Function


End Class
