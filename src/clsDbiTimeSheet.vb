' Writes one row into the iTimeSheet table through six Insert overloads that all send the same
' nine-column parameterized INSERT and differ in two ways. Three return a Guid generated here with
' Guid.NewGuid, and three take the key from the caller. The first pair opens and disposes its own
' connection from gConnectionString, the second pair runs on a connection the caller supplies, and
' the third pair also enlists the command in the caller's SqlTransaction. In every overload a
' Nullable argument without a value, or a serial string that is Nothing, is sent as DBNull.Value
' so the column is stored as NULL. Any failure except a thread abort is rethrown as an
' ApplicationException carrying the table name, the original message and the original exception as
' its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTimeSheet

#Region " COMMANDS - INSERT "

#Region " Insert "

    ''' <summary>
    ''' Generates the new row's key itself and returns it only after ExecuteNonQuery has completed,
    ''' so a caller never receives an ID for a row that failed to insert; for example, if the
    ''' connection cannot open, the method throws before reaching the Return and the generated Guid
    ''' is discarded.
    ''' </summary>
    Friend Shared Function Insert(ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid)) As Guid
        Try
            ' The nine column names and the nine @ names must stay paired in the same order, and
            ' every @ name here needs a matching Parameters.Add below; because each overload holds
            ' its own copy of this text, adding a column means changing all six.
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' The key is created on the client, so no second query is needed to learn the new
            ' row's ID.
            Dim guidTimeSheetID As Guid = Guid.NewGuid

            ' This overload owns the connection: the Using block disposes it even when the insert
            ' throws, so no connection is left open on the error path.
            Using scConnection As New SqlConnection(gConnectionString)

                ' The connection must be open before ExecuteNonQuery; since each call opens its
                ' own, several inserts made through this overload never share one connection or
                ' one transaction.
                scConnection.Open()

                Using cmCommand As New SqlCommand(strSql, scConnection)

                    ' The key is the only value sent without a null check, because a non-nullable
                    ' Guid always has a value.
                    cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                    ' A missing value is sent as DBNull.Value rather than left as Nothing, because
                    ' SqlClient treats a parameter whose Value is Nothing as not supplied, and the
                    ' command would then fail instead of storing NULL.
                    If Not dtTimeSheetDate.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' Boxing a Nullable that has a value stores the plain DateTime;
                        ' SqlDbType.DateTime only accepts dates from 1753 onward, so an earlier
                        ' date such as DateTime.MinValue fails at ExecuteNonQuery and surfaces as
                        ' the wrapped ApplicationException.
                        cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                    End If
                    If Not decContactID.HasValue Then
                        cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        ' No precision or scale is set on the Decimal parameter, so SqlClient
                        ' takes them from the value being sent.
                        cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If
                    If Not decJobID.HasValue Then
                        cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not guidTaskID.HasValue Then
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If Not dtTimeSheetStartDate.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' The start date is subject to the same 1753 lower limit as the timesheet
                        ' date.
                        cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                    End If
                    If Not decItemID.HasValue Then
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    ' The string is tested with Is Nothing rather than HasValue; only Nothing
                    ' becomes NULL, and any other string, including one of zero length, is written
                    ' as is. Because no Size is given, the parameter length follows the string's
                    ' length.
                    If strTimeSheetSerial Is Nothing Then
                        cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                    End If
                    If Not guidTimeSheetActionID.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    End If

                    ' The affected-row count is not checked; success is judged only by the absence
                    ' of an exception, so a constraint violation or type error raised by SQL
                    ' Server arrives as a SqlException in the catch below.
                    cmCommand.ExecuteNonQuery()

                End Using

                ' This explicit Close only runs when the insert succeeded; on failure, the
                ' disposal at End Using closes the connection instead.
                scConnection.Close()

            End Using

            ' Reached only after the row was written, so the returned Guid always identifies a
            ' stored row.
            Return guidTimeSheetID

        Catch exThreadEx As Threading.ThreadAbortException

            ' A thread abort is rethrown unchanged so it is not wrapped as an
            ' ApplicationException; the runtime would re-raise it at the end of the handler
            ' anyway.
            Throw

        Catch ex As Exception

            ' Callers see an ApplicationException rather than a SqlException; the SQL error number
            ' and details remain reachable through InnerException.
            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Uses the same statement and null handling as the generating overload, but the key comes from
    ''' the caller and nothing is returned. The key is sent without any check, so whether a repeated
    ''' ID is refused depends on constraints in the database, and such a refusal arrives wrapped
    ''' like any other failure.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidTimeSheetID As Guid, ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid))
        Try
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' Connection ownership matches the generating overload: the connection is opened here
            ' and disposed on every exit.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using cmCommand As New SqlCommand(strSql, scConnection)

                    ' The caller's Guid is written exactly as given.
                    cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                    If Not dtTimeSheetDate.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                    End If
                    If Not decContactID.HasValue Then
                        cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If
                    If Not decJobID.HasValue Then
                        cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not guidTaskID.HasValue Then
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    End If
                    If Not dtTimeSheetStartDate.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' A Nullable start date with a value is boxed as the plain DateTime,
                        ' within the same 1753 lower limit.
                        cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                    End If
                    If Not decItemID.HasValue Then
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    ' As in the other overloads, Nothing maps to NULL and every other string is
                    ' sent unchanged.
                    If strTimeSheetSerial Is Nothing Then
                        cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                    End If
                    If Not guidTimeSheetActionID.HasValue Then
                        cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                    Else
                        cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    End If

                    ' An error here propagates out of both Using blocks, which dispose the command
                    ' and then the connection before the catch runs.
                    cmCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch exThreadEx As Threading.ThreadAbortException

            ' Applies the same rule as every overload: thread aborts pass through unwrapped.
            Throw

        Catch ex As Exception

            ' The message names Insert for all six overloads, so the text alone does not tell
            ' which one failed; the stack trace does.
            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region " OverLoaded Insert - Parameter : scConnection As SqlConnection) "

    ''' <summary>
    ''' Runs on the caller's connection, which must already be open, since this method neither opens
    ''' nor closes it. A closed connection makes ExecuteNonQuery throw InvalidOperationException,
    ''' which is wrapped like any other error. The Using disposes only the command, so the
    ''' connection stays usable for further calls.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid)) As Guid
        Try
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' The key is generated before the command is built, exactly as in the self-connecting
            ' overload.
            Dim guidTimeSheetID As Guid = Guid.NewGuid

            ' No transaction is passed, so if the caller has begun a SqlTransaction on this
            ' connection, SqlClient rejects the command; the transaction overloads cover that
            ' case.
            Using cmCommand As New SqlCommand(strSql, scConnection)

                cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                If Not dtTimeSheetDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                End If
                If Not decContactID.HasValue Then
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If
                If Not decJobID.HasValue Then
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not guidTaskID.HasValue Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If Not dtTimeSheetStartDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                End If
                If Not decItemID.HasValue Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If strTimeSheetSerial Is Nothing Then
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                End If
                If Not guidTimeSheetActionID.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                End If

                ' The statement runs immediately on the shared connection and, outside a
                ' transaction, is committed as soon as it completes.
                cmCommand.ExecuteNonQuery()

            End Using

            ' The caller keeps ownership of scConnection after the return; closing it is the
            ' caller's job.
            Return guidTimeSheetID

        Catch exThreadEx As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' A failure leaves the caller's connection open, because this method never closes it.
            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The caller supplies both the open connection and the key; this combines the connection rules
    ''' of the previous overload with the caller-supplied key, and returns nothing.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidTimeSheetID As Guid, ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid))
        Try
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' Disposing this command at End Using does not close scConnection.
            Using cmCommand As New SqlCommand(strSql, scConnection)

                ' The caller's Guid is written exactly as given.
                cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                If Not dtTimeSheetDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                End If
                If Not decContactID.HasValue Then
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If
                If Not decJobID.HasValue Then
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not guidTaskID.HasValue Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If Not dtTimeSheetStartDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                End If
                If Not decItemID.HasValue Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If strTimeSheetSerial Is Nothing Then
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                End If
                If Not guidTimeSheetActionID.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                End If

                ' If scConnection is not open, or has a pending transaction, this call fails and
                ' the error is wrapped below.
                cmCommand.ExecuteNonQuery()

            End Using

        Catch exThreadEx As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region " Overloaded Insert - Parameters : scConnection As SqlConnection, stTransaction As SqlTransaction "

    ''' <summary>
    ''' Enlists the insert in the caller's SqlTransaction; stTransaction must have been begun on
    ''' scConnection, and the row becomes permanent only when the caller commits. If the caller
    ''' rolls back, the Guid this method returned names a row that no longer exists.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid)) As Guid
        Try
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' The key exists on the client before the transaction is committed, so the caller can
            ' use it in later statements of the same transaction.
            Dim guidTimeSheetID As Guid = Guid.NewGuid

            ' Passing the transaction to the command is what lets it run on a connection with a
            ' pending transaction; a transaction that belongs to another connection makes
            ' SqlClient reject the command.
            Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                If Not dtTimeSheetDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                End If
                If Not decContactID.HasValue Then
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If
                If Not decJobID.HasValue Then
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not guidTaskID.HasValue Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If Not dtTimeSheetStartDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                End If
                If Not decItemID.HasValue Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If strTimeSheetSerial Is Nothing Then
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                End If
                If Not guidTimeSheetActionID.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                End If

                ' This method does not roll back on failure; the caller receives the wrapped
                ' exception and decides what happens to the transaction.
                cmCommand.ExecuteNonQuery()

            End Using

            ' The key is returned before any commit, so it refers to an uncommitted row until the
            ' caller commits.
            Return guidTimeSheetID

        Catch exThreadEx As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The caller supplies the connection, transaction and key. The same commit and rollback rules
    ''' as the generating transaction overload apply, and nothing is returned.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidTimeSheetID As Guid, ByVal dtTimeSheetDate As Nullable(Of DateTime), ByVal decContactID As Nullable(Of Decimal), ByVal decJobID As Nullable(Of Decimal), ByVal guidTaskID As Nullable(Of Guid), ByVal dtTimeSheetStartDate As Nullable(Of DateTime), ByVal decItemID As Nullable(Of Decimal), ByVal strTimeSheetSerial As String, ByVal guidTimeSheetActionID As Nullable(Of Guid))
        Try
            Dim strSql As String = "INSERT INTO [iTimeSheet] ([TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID]) VALUES (@TimeSheetID, @TimeSheetDate, @ContactID, @JobID, @TaskID, @TimeSheetStartDate, @ItemID, @TimeSheetSerial, @TimeSheetActionID)"

            ' The command is enlisted in the caller's transaction in the same way as in the other
            ' transaction overload.
            Using cmCommand As New SqlCommand(strSql, scConnection, stTransaction)

                cmCommand.Parameters.Add("@TimeSheetID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetID
                If Not dtTimeSheetDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetDate", SqlDbType.DateTime).Value = dtTimeSheetDate
                End If
                If Not decContactID.HasValue Then
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If
                If Not decJobID.HasValue Then
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If
                If Not guidTaskID.HasValue Then
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                End If
                If Not dtTimeSheetStartDate.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetStartDate", SqlDbType.DateTime).Value = dtTimeSheetStartDate
                End If
                If Not decItemID.HasValue Then
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                End If
                If strTimeSheetSerial Is Nothing Then
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetSerial", SqlDbType.NVarChar).Value = strTimeSheetSerial
                End If
                If Not guidTimeSheetActionID.HasValue Then
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
                Else
                    cmCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                End If

                ' On success, the row stays uncommitted until the caller commits stTransaction.
                cmCommand.ExecuteNonQuery()

            End Using

        Catch exThreadEx As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            ' Wrapping here neither closes the connection nor ends the transaction; both remain
            ' the caller's to handle.
            Throw New ApplicationException("clsDbiTimeSheet.Insert: Error inserting record to table ""iTimeSheet"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#End Region

End Class
