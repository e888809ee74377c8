' Inserts and updates rows of the [xLoggingError] table with parameterized SQL, through shared
' methods that keep no state between calls. The overloads differ in how they reach the database:
' some open and close their own connection from the application connection string, others run on
' an open connection the caller supplies, and two Insert overloads also enlist in the caller's
' transaction. The Insert functions generate a new Guid key and return it, while the Insert subs
' write a key the caller chose. The fixed-column Update overloads rewrite all four data columns.
' The ParamArray Update overloads build the SET list from the parameters passed in. Every method
' lets a ThreadAbortException pass unchanged and wraps any other failure in an
' ApplicationException that carries the original as its InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxLoggingError


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Function Insert(ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                                  ByVal strLoggingErrorMessage As String, _
                                  ByVal strLoggingErrorFunction As String, _
                                  ByVal strLoggingErrorMachine As String) As Guid
        ' Every value reaches the server as a parameter, not as SQL text, so a message containing
        ' quotes or brackets is stored exactly as given.
        Dim strSQL As String
        Dim guidLoggingErrorID As Guid

        Try
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' The key is generated on the client before the INSERT, so the caller learns the new
            ' row's ID without a second query. Each call makes a fresh Guid, so two calls with
            ' identical arguments create two separate rows.
            guidLoggingErrorID = Guid.NewGuid()

            ' Opens a private connection from the shared application connection string. This
            ' overload therefore cannot join a transaction the caller has open, and the row stands
            ' on its own as soon as ExecuteNonQuery returns.
            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)

                With cnDatabase
                    .Open()

                    Using cmCommand As New SqlCommand(strSQL, cnDatabase)

                        With cmCommand
                            .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                            ' A Nullable with no value is sent as DBNull.Value, which stores SQL
                            ' NULL. A supplied DateTime outside the SQL Server datetime range
                            ' fails only at execution, and the caller then receives the wrapped
                            ' ApplicationException from the Catch below.
                            If Not dtLoggingErrorDate.HasValue Then
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                            End If
                            ' Only Nothing becomes NULL; an empty string is not Nothing, so "" is
                            ' stored as an empty string. DBNull is assigned explicitly because
                            ' ADO.NET does not send a parameter whose Value is Nothing as SQL
                            ' NULL.
                            If strLoggingErrorMessage Is Nothing Then
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                            End If
                            If strLoggingErrorFunction Is Nothing Then
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                            End If
                            If strLoggingErrorMachine Is Nothing Then
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                            End If

                            ' The row count is not inspected. Success here is simply the absence
                            ' of an exception.
                            .ExecuteNonQuery()
                        End With

                    End Using

                    ' If ExecuteNonQuery throws, this Close is skipped, but leaving the Using
                    ' block still disposes and closes the connection.
                    .Close()
                End With

            End Using

            ' This line is reached only after ExecuteNonQuery returned without an exception, so
            ' the Guid returned is the key of the row this call inserted. On failure the caller
            ' gets an exception instead of an ID.
            Return guidLoggingErrorID

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' This Catch comes before the general one, so a thread abort is not wrapped. The bare
            ' Throw keeps the original exception and its stack trace.
            Throw
        Catch exSQL As Exception
            ' Connection failures, SQL errors and parameter errors all end here. Callers that want
            ' the SqlException must read InnerException, because only the ApplicationException
            ' with the method-name prefix leaves this method.
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Function


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Sub Insert(ByVal guidLoggingErrorID As Guid, _
                             ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                             ByVal strLoggingErrorMessage As String, _
                             ByVal strLoggingErrorFunction As String, _
                             ByVal strLoggingErrorMachine As String)
        ' This is the same INSERT as the generating overload, but it writes the caller's key. A
        ' caller can therefore know the ID before the row exists. Nothing here compares the key
        ' with existing rows, so any uniqueness rule is enforced only by the table.
        Dim strSQL As String

        Try
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' Owns its connection the same way the first overload does, so the insert commits
            ' independently of any other work the caller has in progress.
            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)

                With cnDatabase
                    .Open()

                    Using cmCommand As New SqlCommand(strSQL, cnDatabase)

                        With cmCommand
                            ' The caller's Guid is written as given. Guid.Empty gets no special
                            ' treatment and is stored like any other value.
                            .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                            ' The nulling rules match the generating overload: a date without a
                            ' value and strings that are Nothing become SQL NULL, and empty
                            ' strings stay empty.
                            If Not dtLoggingErrorDate.HasValue Then
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                            End If
                            If strLoggingErrorMessage Is Nothing Then
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                            End If
                            If strLoggingErrorFunction Is Nothing Then
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                            End If
                            If strLoggingErrorMachine Is Nothing Then
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                            End If

                            .ExecuteNonQuery()
                        End With

                    End Using

                    ' The Using block still closes the connection when an exception skips this
                    ' line.
                    .Close()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' Failures arrive wrapped, with the original exception as InnerException, just as in
            ' the other Insert overloads.
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                                  ByVal strLoggingErrorMessage As String, _
                                  ByVal strLoggingErrorFunction As String, _
                                  ByVal strLoggingErrorMachine As String) As Guid
        Dim strSQL As String
        Dim guidLoggingErrorID As Guid

        Try
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' The key is generated here and returned only after the INSERT succeeds, as in the
            ' first overload.
            guidLoggingErrorID = Guid.NewGuid()

            ' Runs on the caller's connection, which must already be open, because this method
            ' never opens or closes it. The connection stays open for the caller's next command.
            ' If that connection has an active transaction, SqlClient rejects a command with no
            ' transaction set, so such callers need the overload that takes stTransaction.
            Using cmCommand As New SqlCommand(strSQL, scConnection)

                With cmCommand
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    If Not dtLoggingErrorDate.HasValue Then
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                    End If
                    If strLoggingErrorMessage Is Nothing Then
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                    End If
                    If strLoggingErrorFunction Is Nothing Then
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                    End If
                    If strLoggingErrorMachine Is Nothing Then
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                    End If

                    ' Only the command is disposed when the Using block ends. The connection
                    ' remains the caller's to close.
                    .ExecuteNonQuery()
                End With

            End Using

            ' The returned ID names the inserted row. If the caller's connection belongs to a
            ' wider unit of work, that row is visible to others only under that unit's commit
            ' rules.
            Return guidLoggingErrorID

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' Wrapping does not close or reset the caller's connection. The caller decides how to
            ' continue after a failure.
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Function


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal guidLoggingErrorID As Guid, _
                             ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                             ByVal strLoggingErrorMessage As String, _
                             ByVal strLoggingErrorFunction As String, _
                             ByVal strLoggingErrorMachine As String)
        Dim strSQL As String

        Try
            ' Combines a caller-chosen key with a caller-owned open connection. Neither the ID nor
            ' the connection lifetime is decided here.
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' The connection is not opened, closed or disposed here, only borrowed for this one
            ' command.
            Using cmCommand As New SqlCommand(strSQL, scConnection)

                With cmCommand
                    ' The key and the null handling are the same as in the own-connection overload
                    ' with a caller key.
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    If Not dtLoggingErrorDate.HasValue Then
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                    End If
                    If strLoggingErrorMessage Is Nothing Then
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                    End If
                    If strLoggingErrorFunction Is Nothing Then
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                    End If
                    If strLoggingErrorMachine Is Nothing Then
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                    End If

                    ' An error here leaves scConnection open. The exception is wrapped below and
                    ' reaches the caller.
                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="stTransaction">SqlTransaction: Database transaction</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                                  ByVal strLoggingErrorMessage As String, _
                                  ByVal strLoggingErrorFunction As String, _
                                  ByVal strLoggingErrorMachine As String) As Guid
        Dim strSQL As String
        Dim guidLoggingErrorID As Guid

        Try
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' The new key is generated before the command joins the transaction. Its value does
            ' not depend on whether the transaction later commits.
            guidLoggingErrorID = Guid.NewGuid()

            ' Passing stTransaction enlists the INSERT in the caller's transaction. If the caller
            ' rolls back, the row disappears even though this method returned its Guid normally.
            ' The transaction must belong to scConnection, or SqlClient refuses the command.
            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                With cmCommand
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    If Not dtLoggingErrorDate.HasValue Then
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                    End If
                    If strLoggingErrorMessage Is Nothing Then
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                    End If
                    If strLoggingErrorFunction Is Nothing Then
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                    End If
                    If strLoggingErrorMachine Is Nothing Then
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                    End If

                    ' Execution happens inside the caller's transaction, so locks taken by this
                    ' INSERT last until the caller commits or rolls back.
                    .ExecuteNonQuery()
                End With

            End Using

            ' The ID is valid only if the caller commits. After a rollback it names no row.
            Return guidLoggingErrorID

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' Wrapping the exception does not roll back stTransaction. The caller must still
            ' commit or roll back.
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Function


    ''' <summary>
    ''' Insert a record into the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="stTransaction">SqlTransaction: Database transaction</param>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal guidLoggingErrorID As Guid, _
                             ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                             ByVal strLoggingErrorMessage As String, _
                             ByVal strLoggingErrorFunction As String, _
                             ByVal strLoggingErrorMachine As String)
        Dim strSQL As String

        Try
            strSQL = "INSERT INTO [xLoggingError] ([LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine])" & " " & _
                "VALUES (@LoggingErrorID, @LoggingErrorDate, @LoggingErrorMessage, @LoggingErrorFunction, @LoggingErrorMachine)"

            ' Same pairing of connection and transaction as the generating transactional overload,
            ' but the key is supplied by the caller. The INSERT persists only if the caller
            ' commits.
            Using cmCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                With cmCommand
                    ' The caller's Guid is written unchanged inside the transaction.
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    If Not dtLoggingErrorDate.HasValue Then
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                    End If
                    If strLoggingErrorMessage Is Nothing Then
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                    End If
                    If strLoggingErrorFunction Is Nothing Then
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                    End If
                    If strLoggingErrorMachine Is Nothing Then
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                    End If

                    ' On failure the transaction is left as it was, and the error is passed on
                    ' wrapped.
                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            Throw New ApplicationException("clsDbxLoggingError.Insert: Error inserting record to table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Update a record in the table [xLoggingError].
    ''' </summary>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Sub Update(ByVal guidLoggingErrorID As Guid, _
                             ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                             ByVal strLoggingErrorMessage As String, _
                             ByVal strLoggingErrorFunction As String, _
                             ByVal strLoggingErrorMachine As String)
        Dim strSQL As String

        Try
            ' All four data columns are overwritten on every call, so passing Nothing for a column
            ' clears it to NULL rather than leaving it unchanged. To change only some columns, use
            ' a ParamArray overload.
            strSQL = "UPDATE [xLoggingError] SET [LoggingErrorDate] = @LoggingErrorDate, [LoggingErrorMessage] = @LoggingErrorMessage, [LoggingErrorFunction] = @LoggingErrorFunction, [LoggingErrorMachine] = @LoggingErrorMachine WHERE [LoggingErrorID] = @LoggingErrorID"

            ' Opens its own connection, so this update commits on its own and cannot take part in
            ' a caller's transaction.
            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)

                With cnDatabase
                    .Open()

                    Using cmCommand As New SqlCommand(strSQL, cnDatabase)

                        With cmCommand
                            ' The key only selects the row in the WHERE clause. It is never
                            ' changed by this statement.
                            .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                            ' The rules for NULL and empty strings are the same as in the Insert
                            ' overloads, so an Insert followed by an Update with the same
                            ' arguments leaves identical column values.
                            If Not dtLoggingErrorDate.HasValue Then
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                            End If
                            If strLoggingErrorMessage Is Nothing Then
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                            End If
                            If strLoggingErrorFunction Is Nothing Then
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                            End If
                            If strLoggingErrorMachine Is Nothing Then
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                            Else
                                .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                            End If

                            ' The affected-row count is discarded. An ID that matches no row
                            ' changes nothing and raises no error.
                            .ExecuteNonQuery()
                        End With

                    End Using

                    .Close()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' The message prefix names Update, so logs can tell update failures apart from insert
            ' failures.
            Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Update a record in the table [xLoggingError].
    ''' </summary>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="aspParams">Array of SqlParameter. Column names are the param name without the leading '@'.</param>
    Friend Shared Sub Update(ByVal guidLoggingErrorID As Guid, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' Collects one "[column] = @param" fragment for each parameter, in the order the caller
        ' passed them.
        Dim lstUpdate As New List(Of String)
        Dim strSQL As String
        Dim p As SqlParameter

        Try
            ' Column names are taken from the parameter names, so each name must be "@" followed
            ' by a column of [xLoggingError]. For example, passing @LoggingErrorMessage and
            ' @LoggingErrorMachine gives "UPDATE [xLoggingError] SET [LoggingErrorMessage] =
            ' @LoggingErrorMessage, [LoggingErrorMachine] = @LoggingErrorMachine WHERE
            ' [LoggingErrorID] = @LoggingErrorID". Columns not passed keep their current values.
            For Each p In aspParams
                ' This exception is thrown inside the Try, so the general Catch below wraps it
                ' again. Callers see it as the InnerException of the Update ApplicationException.
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' The column name goes into the SQL text itself, in square brackets, while the
                ' value still travels as the parameter. A parameter whose Value is Nothing is not
                ' turned into DBNull here, so callers must set DBNull.Value themselves to write
                ' NULL.
                lstUpdate.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
            Next
            ' String.Join puts ", " between fragments. With a single parameter the SET list is
            ' just that one assignment.
            strSQL = "UPDATE [xLoggingError] SET " & String.Join(", ", lstUpdate.ToArray) & " WHERE [LoggingErrorID] = @LoggingErrorID"

            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)

                With cnDatabase
                    .Open()

                    Using cmCommand As New SqlCommand(strSQL, cnDatabase)

                        With cmCommand
                            ' The key parameter is added by this method, so callers pass only the
                            ' columns to change.
                            .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                            ' AddRange attaches the caller's SqlParameter objects to this command.
                            ' ADO.NET allows a parameter in only one command's collection, so
                            ' instances already attached to another command are rejected.
                            .Parameters.AddRange(aspParams)

                            ' As with the fixed-column update, an unmatched ID updates nothing and
                            ' raises no error.
                            .ExecuteNonQuery()
                        End With

                    End Using

                    ' Closing here is redundant on success. The surrounding Using still releases
                    ' the connection if execution throws.
                    .Close()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' Both validation errors and database errors leave this method as this one
            ' ApplicationException type.
            Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Update a record in the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="dtLoggingErrorDate">DateTime</param>
    ''' <param name="strLoggingErrorMessage">String</param>
    ''' <param name="strLoggingErrorFunction">String</param>
    ''' <param name="strLoggingErrorMachine">String</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal guidLoggingErrorID As Guid, _
                             ByVal dtLoggingErrorDate As System.Nullable(Of DateTime), _
                             ByVal strLoggingErrorMessage As String, _
                             ByVal strLoggingErrorFunction As String, _
                             ByVal strLoggingErrorMachine As String)
        Dim strSQL As String

        Try
            strSQL = "UPDATE [xLoggingError] SET [LoggingErrorDate] = @LoggingErrorDate, [LoggingErrorMessage] = @LoggingErrorMessage, [LoggingErrorFunction] = @LoggingErrorFunction, [LoggingErrorMachine] = @LoggingErrorMachine WHERE [LoggingErrorID] = @LoggingErrorID"

            Using cmCommand As New SqlCommand(strSQL, scConnection)

                With cmCommand
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    If Not dtLoggingErrorDate.HasValue Then
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
                    End If
                    If strLoggingErrorMessage Is Nothing Then
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
                    End If
                    If strLoggingErrorFunction Is Nothing Then
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
                    End If
                    If strLoggingErrorMachine Is Nothing Then
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
                    End If

                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub


    ''' <summary>
    ''' Update a record in the table [xLoggingError].
    ''' </summary>
    ''' <param name="scConnection">SqlConnection: Database connection</param>
    ''' <param name="guidLoggingErrorID">Guid</param>
    ''' <param name="aspParams">Array of SqlParameter. Column names are the param name without the leading '@'.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal guidLoggingErrorID As Guid, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' Builds the SET list exactly as the own-connection ParamArray overload does, but runs it
        ' on the caller's connection.
        Dim lstUpdate As New List(Of String)
        Dim strSQL As String
        Dim p As SqlParameter

        Try
            ' Each parameter name must start with "@". The first name that does not stops the
            ' update before any SQL is sent.
            For Each p In aspParams
                If Not p.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
                End If
                ' For example, @LoggingErrorDate becomes "[LoggingErrorDate] = @LoggingErrorDate".
                lstUpdate.Add("[" & p.ParameterName.TrimStart("@"c) & "] = " & p.ParameterName)
            Next
            ' Only the listed columns appear after SET, so all other columns of the matched row
            ' are left untouched.
            strSQL = "UPDATE [xLoggingError] SET " & String.Join(", ", lstUpdate.ToArray) & " WHERE [LoggingErrorID] = @LoggingErrorID"

            ' No transaction is set on this command. On a connection with an active transaction
            ' SqlClient refuses to execute it, and the refusal arrives wrapped.
            Using cmCommand As New SqlCommand(strSQL, scConnection)

                With cmCommand
                    ' The key is bound here. The parameters in aspParams are added after it and
                    ' supply only the SET values.
                    .Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
                    ' The caller's parameter objects become part of this command's collection, so
                    ' the same instances should not be attached to another command at the same
                    ' time.
                    .Parameters.AddRange(aspParams)

                    ' The row count is discarded, and scConnection stays open whether or not a row
                    ' matched.
                    .ExecuteNonQuery()
                End With

            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch exSQL As Exception
            ' The caller's connection is left open after a failure, ready for the caller's own
            ' recovery or cleanup.
            Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & exSQL.Message, exSQL)
        End Try

    End Sub

End Class
