' Reads rows of the xLoggingError table into typed data objects, returning a whole data set, a
' single row or a table. Every method starts from the same five-column SELECT and may add a WHERE
' clause, built either from a Guid ID or from caller-supplied SqlParameters whose names, minus the
' '@', are used as column names. The Like variants compare String values with LIKE and all other
' values with =, and the Sort variants append caller-supplied ORDER BY text. GetRecordLike opens
' its own connection from the application connection string, while every other method runs on a
' connection the caller passes in. Any failure other than a thread abort is rethrown as an
' ApplicationException that names the method and keeps the original exception as its inner
' exception.
Partial Friend NotInheritable Class clsDbxLoggingError
#Region "Public Read-only Methods"
    ''' <summary>
    ''' Returns a new data set filled with every row that matches all of the given parameters. With
    ''' no parameters it returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxLoggingError
        Dim dsDataSet As clsDsxLoggingError
        Try
            ' Collects one condition per parameter. The conditions are joined with AND below, so a
            ' row must satisfy all of them.
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                ' The column name is derived by stripping the '@', so a name without it cannot be
                ' mapped to a column or to a placeholder. This exception is thrown inside the Try,
                ' so the caller receives it wrapped by the catch below.
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' String values become LIKE patterns, so the caller supplies any wildcards. For
                ' example, @LoggingErrorMessage with the value "%timeout%" and @LoggingErrorDate
                ' with a DateTime value give "WHERE [LoggingErrorMessage] LIKE
                ' @LoggingErrorMessage AND [LoggingErrorDate] = @LoggingErrorDate".
                If TypeOf pspParam.Value Is String Then
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            ' An empty ParamArray leaves the filter list empty, so no WHERE is added and every row
            ' is selected.
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If
            ' This is the only method here that owns its connection. It opens the connection from
            ' the shared connection string and disposes it at End Using, even when Fill throws.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The placeholders in the WHERE text are the parameter names themselves, so
                    ' the same objects are attached unchanged. A SqlParameter can belong to only
                    ' one parameter collection, so each call needs fresh parameter objects.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dsDataSet = New clsDsxLoggingError
                        ' The rows go into a table named "xLoggingError" inside the data set,
                        ' which is created or reused by that name.
                        sdaDataAdapter.Fill(dsDataSet, "xLoggingError")
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapping keeps the failing method and table in the message and the original
            ' exception as InnerException, for example for a bad column name or a connection
            ' failure.
            Throw New ApplicationException("clsDbxLoggingError.GetRecord: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
        ' This line is reached only after a successful Fill, because every failure leaves through
        ' a Throw, so dsDataSet is always assigned here.
        Return dsDataSet
    End Function
    ''' <summary>
    ''' Returns the first row of the unfiltered table, or Nothing when the table is empty. Without
    ''' an ORDER BY, the database does not define which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDbxLoggingError.clsDrxLoggingError
        Dim drRow As clsDbxLoggingError.clsDrxLoggingError = Nothing
        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            ' The caller's connection may be open or closed. SqlDataAdapter.Fill opens a closed
            ' connection and closes it again afterwards, and it leaves an already open connection
            ' open.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                        sdaDataAdapter.Fill(dtDataTable)
                        ' An empty result leaves drRow as Nothing, so callers must check for
                        ' Nothing rather than expect an exception.
                        If dtDataTable.Rows.Count > 0 Then
                            drRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return drRow
    End Function
    ''' <summary>
    ''' Returns the first row that exactly matches all of the given parameters, or Nothing when none
    ''' matches. With no parameters it behaves like the overload above.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDrxLoggingError
        Dim drRow As clsDbxLoggingError.clsDrxLoggingError = Nothing
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' Every parameter is compared with =, including strings. A value such as "%disk%"
                ' therefore matches only the literal text, unlike in the Like variants.
                lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameters are attached after the SQL text is built, and their names must
                ' match the placeholders added to the filter list.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                        sdaDataAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            drRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return drRow
    End Function
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDrxLoggingError
        Dim drRow As clsDbxLoggingError.clsDrxLoggingError = Nothing
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The type test is made on the runtime Value. A String holding "5" uses LIKE,
                ' while an Integer 5 uses =.
                If TypeOf pspParam.Value Is String Then
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                        sdaDataAdapter.Fill(dtDataTable)
                        ' When several rows match the pattern, only the first one returned by the
                        ' server is kept, and the order is not defined.
                        If dtDataTable.Rows.Count > 0 Then
                            drRow = dtDataTable.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return drRow
    End Function
    ''' <summary>
    ''' Looks up a row by its LoggingErrorID. The SQL text is fixed, so this overload does no
    ''' parameter-name checks.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidLoggingErrorID As Guid) As clsDbxLoggingError.clsDrxLoggingError
        Dim drRow As clsDbxLoggingError.clsDrxLoggingError = Nothing
        Try
                Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' AddWithValue infers the parameter type from the Guid value, which maps to
                    ' SQL Server's uniqueidentifier type.
                    scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                            sdaDataAdapter.Fill(dtDataTable)
                            ' If no row has this ID, Nothing is returned. If several rows share
                            ' it, only the first one is kept.
                            If dtDataTable.Rows.Count > 0 Then
                                drRow = dtDataTable.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
        Return drRow
    End Function
    ''' <summary>
    ''' Returns every row of the table. The returned table is not inside a Using block, so the
    ''' caller owns it.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDbxLoggingError.clsDtxLoggingError
        Try
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The table is declared outside any Using block so that it survives the
                    ' return. The command and adapter are still disposed as the Return leaves
                    ' their Using blocks.
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns every row, ordered by the caller's text, which is appended verbatim after ORDER BY.
    ''' An example is "[LoggingErrorDate] DESC".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDbxLoggingError.clsDtxLoggingError
        Try
            ' An empty strOrderBy leaves a bare ORDER BY, which the server rejects. That failure
            ' reaches the caller as the wrapped ApplicationException.
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] ORDER BY " & strOrderBy
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns all rows that exactly match every given parameter, as an unsorted table. With no
    ''' parameters it returns every row.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' The column is taken from the parameter name. For example, @LoggingErrorMachine
                ' becomes "[LoggingErrorMachine] = @LoggingErrorMachine".
                lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Each SqlParameter is attached to this command's collection and cannot also be
                ' attached to another command, so callers should not reuse the objects.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the exact-match filter with caller-supplied ordering.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If

            ' ORDER BY must come after the WHERE clause for the SQL to parse, so it is appended
            ' only once the filters are in place. It is still appended when no filters were added.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns all rows where String parameters match as LIKE patterns and all other parameters
    ''' match with =. With no parameters it returns every row.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                ' A DBNull or other non-String value takes the = branch. Under SQL Server's
                ' default null handling, "= NULL" matches no rows.
                If TypeOf pspParam.Value Is String Then
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The values themselves stay in the parameters, so only column names and
                ' placeholders appear in the SQL text.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError
        Try
            Dim lstrFilters As New List(Of String)
            Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"
            For Each pspParam As SqlClient.SqlParameter In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                End If
                If TypeOf pspParam.Value Is String Then
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    lstrFilters.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next
            If lstrFilters.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrFilters.ToArray, " AND ")
            End If

            ' The ordering text is added after any WHERE clause. With no parameters it directly
            ' follows the table name.
            strSQL &= " ORDER BY " & strOrderBy

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                    sdaDataAdapter.Fill(dtDataTable)
                    Return dtDataTable
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns a table with the rows whose LoggingErrorID equals the given Guid. The table is empty
    ''' rather than Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidLoggingErrorID As Guid) As clsDbxLoggingError.clsDtxLoggingError
        Try
                Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' The placeholder name must match "@LoggingErrorID" in the SQL text above, or
                    ' the command fails for lack of a value.
                    scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                        sdaDataAdapter.Fill(dtDataTable)
                        Return dtDataTable
                    End Using
                End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same lookup as the Guid overload of GetDataTable, with the caller's ORDER BY text appended
    ''' verbatim.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidLoggingErrorID As Guid) As clsDbxLoggingError.clsDtxLoggingError
        Try
                ' The ORDER BY text is joined after the fixed WHERE clause, so strOrderBy must be
                ' a valid ordering list such as "[LoggingErrorDate]".
                Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID" & " ORDER BY " & strOrderBy
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)

                    Using sdaDataAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dtDataTable As New clsDbxLoggingError.clsDtxLoggingError
                        sdaDataAdapter.Fill(dtDataTable)
                        Return dtDataTable
                    End Using
                End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
        End Try
    End Function
#End Region
End Class
