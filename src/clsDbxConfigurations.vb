' Reads and writes rows of the xConfigurations table, each holding a ConfigurationKey, a
' ConfigurationValue and a ConfigurationPC column, through shared ADO.NET methods. Most operations
' come as overloads: one opens its own connection from ApplicationVariables.gConnectionString, one
' runs on a caller's open connection, and one also enlists a caller's transaction so that several
' writes can commit or roll back together. The ParamArray overloads take the column names from the
' SqlParameter names, so "@ConfigurationPC" targets [ConfigurationPC]. Reads fill a
' clsDtxConfigurations table and return either that table or its first row. ThreadAbortException
' is rethrown unchanged, while any other failure is rewrapped in an ApplicationException that
' names the method and the table and keeps the original as the inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxConfigurations


#Region " Insert methods "

    ' Insert a new record into the database
    Friend Shared Sub Insert(ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        ' Opens, uses and disposes its own connection, so every call is a separate round trip and
        ' is not part of any transaction the caller holds.
        Try
            Dim strSQL As String = "INSERT INTO [xConfigurations] ([ConfigurationKey], [ConfigurationValue], [ConfigurationPC]) VALUES (@ConfigurationKey, @ConfigurationValue, @ConfigurationPC)"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Each parameter is typed NVarChar without a size, so ADO.NET infers the
                    ' length from the value. A Nothing argument is assigned as is and is not
                    ' converted to DBNull here.
                    scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                    scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                    scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                    ' The affected-row count is discarded, so the caller gets no confirmation
                    ' beyond the absence of an exception.
                    scCommand.ExecuteNonQuery()
                End Using
                ' The explicit Close is followed by End Using, whose Dispose would also close the
                ' connection.
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            ' Rethrowing the thread abort unchanged keeps it from being wrapped by the general
            ' handler below, which would otherwise catch it because it derives from Exception.
            Throw
        Catch ex As Exception
            ' The message prefix identifies the method and table, and the original exception is
            ' kept as the inner exception so that the provider's error number and stack remain
            ' available.
            Throw New ApplicationException("clsDbxConfigurations.Insert: Error inserting record to table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Insert a new record into the database using the specified connection
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        ' The caller owns the connection: it must already be open, and this method neither opens
        ' nor closes it, so the caller can batch several statements on one connection.
        Try
            Dim strSQL As String = "INSERT INTO [xConfigurations] ([ConfigurationKey], [ConfigurationValue], [ConfigurationPC]) VALUES (@ConfigurationKey, @ConfigurationValue, @ConfigurationPC)"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Insert: Error inserting record to table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Insert a new record into the database using the specified connection and transaction
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        Try
            Dim strSQL As String = "INSERT INTO [xConfigurations] ([ConfigurationKey], [ConfigurationValue], [ConfigurationPC]) VALUES (@ConfigurationKey, @ConfigurationValue, @ConfigurationPC)"
            ' Passing the transaction binds the command to it. SqlClient refuses to run a command
            ' on a connection with a pending local transaction unless the command carries that
            ' transaction, so this overload is the one to use inside a transaction.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Insert: Error inserting record to table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " Update methods "

    ' Update a record in the database
    Friend Shared Sub Update(ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        Try
            ' Only the value and PC columns are rewritten. The key is used solely to find the row,
            ' so this cannot rename a key.
            Dim strSQL As String = "UPDATE [xConfigurations] SET [ConfigurationValue] = @ConfigurationValue, [ConfigurationPC] = @ConfigurationPC WHERE [ConfigurationKey] = @ConfigurationKey"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                    scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                    scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                    ' A key that matches no row updates nothing and raises no error, because the
                    ' row count is ignored.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update a record in the database from a parameter array
    Friend Shared Sub Update(ByVal strConfigurationKey As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Builds the SET clause from the parameter names and uses the key only in the WHERE
        ' clause. Callers must pass newly created SqlParameter objects, because a parameter
        ' already added to another command's collection cannot be added again.
        Dim lstSetStatements As New List(Of String)
        Try
            ' Validation runs before any connection is opened. A name without '@' throws inside
            ' the Try, so the caller receives it wrapped a second time by the general handler,
            ' with both messages joined.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter "@ConfigurationValue" becomes "[ConfigurationValue] =
                ' @ConfigurationValue". TrimStart removes only leading '@' characters, so the
                ' column name is the parameter name after its prefix.
                lstSetStatements.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            ' With two parameters, "@ConfigurationValue" and "@ConfigurationPC", this gives
            ' "UPDATE [xConfigurations] SET [ConfigurationValue] = @ConfigurationValue,
            ' [ConfigurationPC] = @ConfigurationPC WHERE [ConfigurationKey] = @ConfigurationKey".
            ' An empty array leaves SET with no assignments, and the server rejects that as a
            ' syntax error, which surfaces wrapped.
            Dim strSQL As String = "UPDATE [xConfigurations] SET " & String.Join(", ", lstSetStatements.ToArray) & " WHERE [ConfigurationKey] = @ConfigurationKey"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The key parameter is added separately from the array. A caller-supplied
                    ' "@ConfigurationKey" in the array would therefore declare the same name twice
                    ' in one command.
                    scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                    ' AddRange attaches the caller's parameter objects themselves, with their own
                    ' types, sizes and values. Their names must match the placeholders built
                    ' above.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update a record in the database using the specified connection
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        Try
            Dim strSQL As String = "UPDATE [xConfigurations] SET [ConfigurationValue] = @ConfigurationValue, [ConfigurationPC] = @ConfigurationPC WHERE [ConfigurationKey] = @ConfigurationKey"
            ' Same statement as the self-connecting Update, but run on the caller's already open
            ' connection, which stays open afterwards.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update a record in the database from a parameter array using the specified connection
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal strConfigurationKey As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        ' Same SET-clause construction as the self-connecting ParamArray Update, but executed on
        ' the caller's open connection without opening or closing it.
        Dim lstSetStatements As New List(Of String)
        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstSetStatements.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [xConfigurations] SET " & String.Join(", ", lstSetStatements.ToArray) & " WHERE [ConfigurationKey] = @ConfigurationKey"
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update a record in the database using the specified connection and transaction
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strConfigurationKey As String, ByVal strConfigurationValue As String, ByVal strConfigurationPC As String)
        Try
            Dim strSQL As String = "UPDATE [xConfigurations] SET [ConfigurationValue] = @ConfigurationValue, [ConfigurationPC] = @ConfigurationPC WHERE [ConfigurationKey] = @ConfigurationKey"
            ' Enlisting the caller's transaction makes the update visible to other sessions only
            ' when the caller commits, and lets a rollback undo it.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.Add("@ConfigurationValue", SqlDbType.NVarChar).Value = strConfigurationValue
                scCommand.Parameters.Add("@ConfigurationPC", SqlDbType.NVarChar).Value = strConfigurationPC
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

    ' Update a record in the database from a parameter array using the specified connection and transaction
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal strConfigurationKey As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim lstSetStatements As New List(Of String)
        Try
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstSetStatements.Add("[" & spParam.ParameterName.TrimStart(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [xConfigurations] SET " & String.Join(", ", lstSetStatements.ToArray) & " WHERE [ConfigurationKey] = @ConfigurationKey"
            ' The dynamic SET clause runs inside the caller's transaction, so a failure here
            ' leaves it to the caller to decide between commit and rollback after catching the
            ' wrapped exception.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@ConfigurationKey", SqlDbType.NVarChar).Value = strConfigurationKey
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.Update: Error updating record in table ""xConfigurations"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


#Region " GetDataRow methods "

    ' GetDataRow method - get a strongly typed data row returned
    Friend Shared Function GetDataRow() As clsDrxConfigurations
        ' Starts as Nothing, so an empty table or no matching rows returns Nothing rather than
        ' throwing.
        Dim drxData As clsDrxConfigurations = Nothing
        Try
            ' There is no WHERE clause and no ORDER BY, so the row returned is whichever one the
            ' server sends first, and SQL does not fix that order.
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' Fill maps the three selected columns onto the strongly typed table by
                        ' name. The row is taken before the table's Using block ends.
                        Using dtxData As New clsDtxConfigurations
                            sdaAdapter.Fill(dtxData)

                            If dtxData.Rows.Count > 0 Then
                                ' Only the first row is kept, even if the query returned several.
                                drxData = dtxData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return drxData
    End Function

    ' GetDataRow method - get a strongly typed data row returned
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxConfigurations
        Dim drxData As clsDrxConfigurations = Nothing
        Try
            ' Each parameter adds one equality test, and the tests are joined with AND, so a row
            ' must match every supplied column.
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name. Example: "@ConfigurationPC" gives
                ' "[ConfigurationPC] = @ConfigurationPC".
                lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
            Next

            If lstWhereClauses.Count > 0 Then
                ' With "@ConfigurationKey" and "@ConfigurationPC" the query ends in "WHERE
                ' [ConfigurationKey] = @ConfigurationKey AND [ConfigurationPC] =
                ' @ConfigurationPC". An empty array adds no WHERE, so the call behaves like the
                ' parameterless GetDataRow.
                strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's parameter objects supply the values for the placeholders built
                    ' above. As with Update, they must not already belong to another command.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtxData As New clsDtxConfigurations
                            sdaAdapter.Fill(dtxData)

                            If dtxData.Rows.Count > 0 Then
                                drxData = dtxData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return drxData
    End Function

    ' GetDataRow method - get a strongly typed data row returned, string values matched with LIKE
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxConfigurations
        Dim drxData As clsDrxConfigurations = Nothing
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value, not on the declared SqlDbType.
                ' A Nothing or DBNull value is not a String, so it gets "=".
                If TypeOf spParam.Value Is String Then
                    ' LIKE lets the caller put wildcards in the value itself. Example: a Value of
                    ' "Report%" matches every key that starts with "Report". A string without
                    ' wildcards is matched as a pattern of literal characters.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, such as numbers, are compared with plain equality.
                    lstWhereClauses.Add("[" & spParam.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhereClauses.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            End If

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtxData As New clsDtxConfigurations
                            sdaAdapter.Fill(dtxData)

                            If dtxData.Rows.Count > 0 Then
                                drxData = dtxData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return drxData
    End Function

    ' GetDataRow method - get a strongly typed data row returned
    Friend Shared Function GetDataRow(ByVal strConfigurationKey As String) As clsDrxConfigurations
        Dim drxData As clsDrxConfigurations = Nothing
        Try
            ' Looks up the row by its key alone, returning the first row found or Nothing when the
            ' key is absent.
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] WHERE [ConfigurationKey] = @ConfigurationKey"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the SQL type from the .NET value, so a String key is
                    ' sent as NVarChar like the typed parameters elsewhere in this class.
                    scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Using dtxData As New clsDtxConfigurations
                            sdaAdapter.Fill(dtxData)

                            If dtxData.Rows.Count > 0 Then
                                drxData = dtxData.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return drxData
    End Function

#End Region


#Region " GetDataTable methods "

    ' GetDataTable method - get a strongly typed data table returned, all records will be returned
    Friend Shared Function GetDataTable() As clsDtxConfigurations
        ' Unlike the GetDataRow methods, this returns the whole filled table. An empty source
        ' table yields an empty clsDtxConfigurations, not Nothing, and the caller owns the
        ' returned table.
        Dim dtxData As clsDtxConfigurations
        Try
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The table is created only after the connection is open and the command
                        ' and adapter are built, so a failure before this point leaves nothing
                        ' allocated to return.
                        dtxData = New clsDtxConfigurations
                        ' Fill loads every row in one pass. The adapter reuses the connection that
                        ' is already open and leaves it open until the Close below.
                        sdaAdapter.Fill(dtxData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dtxData
    End Function

    ' GetDataTable method - get a strongly typed data table returned, all records will be returned, passing in a sort expression
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtxConfigurations
        Dim dtxData As clsDtxConfigurations
        Try
            ' strOrderBy is appended verbatim as SQL text after ORDER BY, so it must be a valid
            ' sort expression such as "[ConfigurationKey] DESC". An empty string leaves ORDER BY
            ' with no expression, which the server rejects, and that error surfaces wrapped.
            Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] ORDER BY " & strOrderBy
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        dtxData = New clsDtxConfigurations
                        sdaAdapter.Fill(dtxData)
                    End Using
                End Using
                scConnection.Close()
            End Using
        Catch ex2 As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & ex.Message, ex)
        End Try
        Return dtxData
    End Function

#End Region


End Class
