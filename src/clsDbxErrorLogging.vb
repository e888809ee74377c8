Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbxErrorLogging

#Region " Insert "

    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    ''' <returns>The new LogId.</returns>
    Friend Shared Function Insert( _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            ) As Int64
        ' Opens its own connection from the application connection string, inserts one row and
        ' returns the key the server generated for it. Any failure other than a thread abort comes
        ' back as an ApplicationException that wraps the original error.
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogDescription], [LogDate], [UserID]) VALUES (@LogDescription, @LogDate, @UserID)"

            ' Define ADO.NET objects.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' The first command inserts the data.
                Using scCommand As New SqlCommand(sSQL, scConnection)

                    ' Fill parameters.
                    scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                    ' SqlDbType.DateTime only holds dates from the year 1753 on, so an unset Date
                    ' (year 1) fails here with an out-of-range error.
                    scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                    scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                    ' Execute command.
                    scCommand.ExecuteNonQuery()

                End Using

                ' The second command retrieves the last identity value.
                Using scIdentityCmd As SqlCommand = _
                            New SqlCommand("SELECT @@Identity", scConnection)

                    ' @@Identity is read per session, so this must run on the same connection as
                    ' the insert and after it. The server returns a numeric value that CType
                    ' narrows to Int64. If the session has produced no identity value, the result
                    ' is DBNull and the conversion throws, which surfaces as the
                    ' ApplicationException below.
                    Insert = CType(scIdentityCmd.ExecuteScalar, Int64)

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown as is so a thread abort is not wrapped in an ApplicationException like
            ' other errors.
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Insert( _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        ' The caller supplies the key, so no identity value is read back. Otherwise this behaves
        ' like the overload above.
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogId], [LogDescription], [LogDate], [UserID]) VALUES (@LogId, @LogDescription, @LogDate, @UserID)"

            ' Define ADO.NET objects.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                ' The first command inserts the data.
                Using scCommand As New SqlCommand(sSQL, scConnection)

                    ' Fill parameters.
                    scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                    scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                    scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                    scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                    ' Execute command.
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    ''' <returns>The new LogId.</returns>
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            ) As Int64
        ' Uses the caller's connection, which must already be open. It is neither opened nor
        ' closed here, so it stays usable after the call.
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogDescription], [LogDate], [UserID]) VALUES (@LogDescription, @LogDate, @UserID)"

            ' The first command inserts the data.
            Using scCommand As New SqlCommand(sSQL, scConnection)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

            ' The second command retrieves the last identity value.
            Using scIdentityCmd As SqlCommand = _
                        New SqlCommand("SELECT @@Identity", scConnection)

                ' Runs on the caller's connection right after the insert so that @@Identity
                ' reflects this session's last insert.
                Insert = CType(scIdentityCmd.ExecuteScalar, Int64)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogId], [LogDescription], [LogDate], [UserID]) VALUES (@LogId, @LogDescription, @LogDate, @UserID)"

            ' The first command inserts the data.
            Using scCommand As New SqlCommand(sSQL, scConnection)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="stTransaction">An sql transaction.</param><param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    ''' <returns>The new LogId.</returns>
    Friend Shared Function Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            ) As Int64
        ' Both commands are given the caller's transaction. SqlClient rejects a command without it
        ' while the connection has a pending local transaction, so dropping it from either command
        ' makes the call fail.
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogDescription], [LogDate], [UserID]) VALUES (@LogDescription, @LogDate, @UserID)"

            ' The first command inserts the data.
            Using scCommand As New SqlCommand(sSQL, scConnection, stTransaction)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

            ' The second command retrieves the last identity value.
            Using scIdentityCmd As SqlCommand = _
                        New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                ' Read inside the same transaction as the insert, so the key is returned even
                ' before the caller commits.
                Insert = CType(scIdentityCmd.ExecuteScalar, Int64)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Function


    ''' <summary>
    ''' Inserts a record into the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="stTransaction">An sql transaction.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Insert( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        ' Same transaction rule as above; the key comes from the caller and nothing is read back.
        Try

            ' Define the INSERT-SQL statement.
            Dim sSQL As String = "INSERT INTO [xErrorLogging] ([LogId], [LogDescription], [LogDate], [UserID]) VALUES (@LogId, @LogDescription, @LogDate, @UserID)"

            ' The first command inserts the data.
            Using scCommand As New SqlCommand(sSQL, scConnection, stTransaction)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Insert: Error inserting record to table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub

#End Region

#Region " Update "

    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Update( _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        ' Overwrites all three columns of the row with this LogId. If no row matches, nothing
        ' changes and no error is raised, because the affected-row count is ignored.
        Try

            ' Define the UPDATE-SQL statement.
            Dim sSQL As String = "UPDATE [xErrorLogging] SET [LogDescription] = @LogDescription, [LogDate] = @LogDate, [UserID] = @UserID WHERE [LogId] = @LogId"

            ' Define ADO.NET objects.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sSQL, scConnection)

                    ' Fill parameters.
                    scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                    scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                    scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                    scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                    ' Execute command.
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="lngLogId">An Int64 value.</param>
    ''' <param name="aspParams">Optional list of params for the selection</param>
    Friend Shared Sub Update( _
                ByVal lngLogId As Int64, _
                ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstColumnList As New List(Of String)
        Dim sSQL As String

        ' Builds the SET list from the parameters themselves: each name without its '@' is taken
        ' as the column name. For example, "@LogDate" becomes "[LogDate] = @LogDate". With no
        ' parameters the SET list is empty and the server rejects the statement, and that error
        ' comes back wrapped.
        Try

            ' Add update parameters to list.
            For Each spCurrent As SqlParameter In aspParams

                ' The name is used both as the placeholder and, after trimming, as the column. A
                ' name without '@' would not be a parameter reference in the SQL text.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                lstColumnList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)

            Next

            ' Build the Update command text.
            sSQL = "UPDATE [xErrorLogging] SET " & String.Join(", ", lstColumnList.ToArray) & " WHERE [LogId] = @LogId"

            ' Execute update command.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sSQL, scConnection)

                    ' The key parameter is added here and is never part of the SET list, so the
                    ' key column itself is not changed by this statement.
                    scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                    ' AddRange attaches the caller's SqlParameter objects themselves. A parameter
                    ' can belong to only one command's collection, so pass new SqlParameter
                    ' objects on each call.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        ' Uses the caller's open connection without a transaction. If that connection has a
        ' pending local transaction, execution fails; use the overload that takes the transaction
        ' instead.
        Try

            ' Define the UPDATE-SQL statement.
            Dim sSQL As String = "UPDATE [xErrorLogging] SET [LogDescription] = @LogDescription, [LogDate] = @LogDate, [UserID] = @UserID WHERE [LogId] = @LogId"

            Using scCommand As New SqlCommand(sSQL, scConnection)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="aspParams">Optional list of params for the selection</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal lngLogId As Int64, _
                ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstColumnList As New List(Of String)
        Dim sSQL As String

        ' Same column-list rules as the overload that opens its own connection: names must start
        ' with '@', the name is the column, and an empty list gives an invalid statement.
        Try

            ' Add update parameters to list.
            For Each spCurrent As SqlParameter In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                lstColumnList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)

            Next

            ' Build the Update command text.
            sSQL = "UPDATE [xErrorLogging] SET " & String.Join(", ", lstColumnList.ToArray) & " WHERE [LogId] = @LogId"

            ' Execute update command.
            Using scCommand As New SqlCommand(sSQL, scConnection)

                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="stTransaction">An sql transaction.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="intLogDescription">An Int32 value.</param>
    ''' <param name="dtLogDate">A Date value.</param>
    ''' <param name="lngUserID">An Int64 value.</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngLogId As Int64, _
                ByVal intLogDescription As Int32, _
                ByVal dtLogDate As Date, _
                ByVal lngUserID As Int64 _
            )
        Try

            ' Define the UPDATE-SQL statement.
            Dim sSQL As String = "UPDATE [xErrorLogging] SET [LogDescription] = @LogDescription, [LogDate] = @LogDate, [UserID] = @UserID WHERE [LogId] = @LogId"

            ' The command carries the caller's transaction, so the update commits or rolls back
            ' with the caller's other work.
            Using scCommand As New SqlCommand(sSQL, scConnection, stTransaction)

                ' Fill parameters.
                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.Add("@LogDescription", SqlDbType.Int).Value = intLogDescription
                scCommand.Parameters.Add("@LogDate", SqlDbType.DateTime).Value = dtLogDate
                scCommand.Parameters.Add("@UserID", SqlDbType.BigInt).Value = lngUserID

                ' Execute command.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub


    ''' <summary>
    ''' Updates a record in the table [xErrorLogging].
    ''' </summary>
    ''' <param name="scConnection">An opened sql connection.</param><param name="stTransaction">An sql transaction.</param><param name="lngLogId">An Int64 value.</param>
    ''' <param name="aspParams">Optional list of params for the selection</param>
    Friend Shared Sub Update( _
                ByVal scConnection As SqlConnection, _
                ByVal stTransaction As SqlTransaction, _
                ByVal lngLogId As Int64, _
                ByVal ParamArray aspParams() As SqlParameter _
            )

        Dim lstColumnList As New List(Of String)
        Dim sSQL As String

        ' Same column-list rules as the other column-list Update, run inside the caller's
        ' transaction.
        Try

            ' Add update parameters to list.
            For Each spCurrent As SqlParameter In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                lstColumnList.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)

            Next

            ' Build the Update command text.
            sSQL = "UPDATE [xErrorLogging] SET " & String.Join(", ", lstColumnList.ToArray) & " WHERE [LogId] = @LogId"

            ' Execute update command.
            Using scCommand As New SqlCommand(sSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@LogId", SqlDbType.BigInt).Value = lngLogId
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.Update: Error updating record in table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try
    End Sub

#End Region

#Region " GetDataRow "

    Friend Shared Function GetDataRow() As clsDrxErrorLogging

        Dim drResult As clsDrxErrorLogging = Nothing

        ' There is no WHERE and no ORDER BY, so this returns whichever row the server hands back
        ' first. It returns Nothing when the table is empty.
        Try

            ' Define the SELECT-SQL statement.
            Dim sSQL As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Define ADO.NET objects.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(sSQL, scConnection)

                    Using adAdapter As New SqlDataAdapter(scCommand)

                        ' Fill table.
                        Using dt As New clsDtxErrorLogging

                            adAdapter.Fill(dt)

                            If dt.Rows.Count > 0 Then drResult = CType(dt.Rows(0), clsDrxErrorLogging)

                        End Using

                    End Using

                End Using

                ' Close the connection.
                scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try

        Return drResult

    End Function


    Friend Shared Function GetDataRow( _
                    ByVal ParamArray aspParams() As SqlParameter _
                ) As clsDrxErrorLogging

        Dim drResult As clsDrxErrorLogging = Nothing

        ' Every parameter becomes one condition and the conditions are joined with AND. With no
        ' parameters the query has no WHERE and behaves like the parameterless overload.
        Try

            Dim lstColumnList As New List(Of String)
            Dim sSQL As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Add selection parameters to list.
            For Each spCurrent As SqlParameter In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                ' Trim strips '@' from both ends of the name. For example, "@UserID" becomes
                ' "[UserID] = @UserID".
                lstColumnList.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)

            Next

            ' Build the SELECT command text.
            If lstColumnList.Count > 0 Then sSQL &= " WHERE " & Join(lstColumnList.ToArray, " AND ")

            ' Execute select command.
            Using sdConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sdConnection.Open()

                Using scCommand As New SqlCommand(sSQL, sdConnection)

                    ' The caller's parameter objects are attached to this command, so pass new
                    ' SqlParameter objects on each call.
                    scCommand.Parameters.AddRange(aspParams)

                    Using datAdapter As New SqlDataAdapter(scCommand)

                        Using dt As New clsDtxErrorLogging

                            datAdapter.Fill(dt)

                            ' Only the first row is returned and any further matches are dropped.
                            ' Without ORDER BY, which match comes first is not fixed.
                            If dt.Rows.Count > 0 Then drResult = CType(dt.Rows(0), clsDrxErrorLogging)

                        End Using

                    End Using

                End Using

                sdConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try

        Return drResult

    End Function


    Friend Shared Function GetDataRowLike( _
                    ByVal ParamArray aspParams() As SqlParameter _
                ) As clsDrxErrorLogging

        Dim drResult As clsDrxErrorLogging = Nothing

        ' Same as GetDataRow with parameters, except that string values are matched with LIKE. The
        ' caller supplies any wildcards: "Disk%" matches values starting with "Disk", while "Disk"
        ' alone matches only "Disk".
        Try

            Dim lstColumnList As New List(Of String)
            Dim sSQL As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Add selection parameters to list.
            For Each spCurrent As SqlParameter In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                ' The operator is chosen from the parameter's Value when the SQL is built. A Value
                ' of Nothing or DBNull gets "=", which under the default ANSI_NULLS setting
                ' matches no row.
                If TypeOf spCurrent.Value Is String Then
                    lstColumnList.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstColumnList.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If

            Next

            ' Build the SELECT command text.
            If lstColumnList.Count > 0 Then sSQL &= " WHERE " & Join(lstColumnList.ToArray, " AND ")

            ' Execute select command.
            Using sdConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                sdConnection.Open()

                Using scCommand As New SqlCommand(sSQL, sdConnection)

                    scCommand.Parameters.AddRange(aspParams)

                    Using datAdapter As New SqlDataAdapter(scCommand)

                        Using dt As New clsDtxErrorLogging

                            datAdapter.Fill(dt)

                            If dt.Rows.Count > 0 Then drResult = CType(dt.Rows(0), clsDrxErrorLogging)

                        End Using

                    End Using

                End Using

                sdConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Throw exception.
            Throw New ApplicationException _
                        ("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " _
                                & ex.Message, ex)

        End Try

        Return drResult

    End Function

#End Region

End Class
