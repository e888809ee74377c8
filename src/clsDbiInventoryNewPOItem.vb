' Data-access helpers that insert and update rows of the iInventoryNewPOItem table with
' parameterized SQL commands. Each operation comes in three connection modes: it opens its own
' connection from gConnectionString, it runs on a connection the caller supplies, or it runs on a
' caller's connection inside the caller's SqlTransaction. The Insert overloads that return an
' Integer let the server generate InventoryNewPOItemID and then read it back with SELECT
' @@Identity on the same connection, while the Sub overloads write an ID the caller provides. The
' Update overloads either overwrite all five data columns or build a SET list from caller-named
' SqlParameters. Every failure, apart from a thread abort, is rethrown as an ApplicationException
' that wraps the original exception.
Option Explicit On

Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

#Region "INSERT"

#Region "INSERT using application-wide connection string"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" and returns the value of [InventoryNewPOItemID].
    '''</summary>
    '''--------------------------------------------------------------------------------
    Friend Shared Function Insert(ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String) As Integer
        ' Holds the generated key between the identity query and the Return, so the value outlives
        ' the Using blocks that produced it; the method only reaches the Return when no exception
        ' was thrown.
        Dim intInventoryNewPOItemID As Integer

        ' Everything that can fail, including opening the connection and reading the identity,
        ' sits inside this Try, so callers see a single wrapped exception type whatever step went
        ' wrong.
        Try
            ' The column list leaves out InventoryNewPOItemID, so the server assigns the key, and
            ' the follow-up identity query exists only to report that key back.
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' The method owns this connection: it is created and opened here and disposed at End
            ' Using, so no connection outlives the call even when a command throws.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    With scCommand
                        ' SqlDbType.DateTime has a narrower range than .NET Date; a value below
                        ' its minimum, such as an uninitialized Date (Date.MinValue), is rejected
                        ' when the command executes and then surfaces through the wrapped
                        ' exception below.
                        .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                        ' No size is given for the NVarChar parameters, so ADO.NET infers each
                        ' size from the length of the string passed in.
                        .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                        .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                        .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                        .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                        ' The affected-row count that ExecuteNonQuery returns is discarded; the
                        ' method learns of a failed insert only because an exception is raised.
                        .ExecuteNonQuery()
                    End With
                End Using

                ' This query must run after the INSERT and on the same open connection, because
                ' @@Identity reports the last identity value produced in that session; on a new
                ' connection it would not see this insert.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' ExecuteScalar returns the single value of the first row. @@Identity comes
                    ' back as a decimal, and CInt narrows it to Integer. If no identity was
                    ' generated the result is DBNull, CInt throws InvalidCastException, and the
                    ' Catch below wraps it.
                    intInventoryNewPOItemID = _
                            CInt(scCommand.ExecuteScalar())
                End Using

                ' Dispose at End Using would also close the connection; this explicit Close only
                ' runs on the success path.
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not disguised as an
            ' ApplicationException by the general handler that follows.
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended. For
            ' example, a server error "X" becomes "clsDbiInventoryNewPOItem.Insert: Error
            ' inserting record to table "iInventoryNewPOItem": X".
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try

        ' On success this is the key the server generated, which callers can pass to the Update
        ' overloads.
        Return intInventoryNewPOItemID
    End Function

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" with the given [InventoryNewPOItemID].
    '''</summary>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Insert(ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' This overload writes a caller-chosen key instead of letting the server generate one, so
        ' nothing is read back and the caller must already know the ID is unused.
        Try
            ' Unlike the generating overload, InventoryNewPOItemID appears in both the column list
            ' and the VALUES list, in matching positions.
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemID], " & _
                    "[InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemID, " & _
                    "@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' The connection is opened and released inside this call, the same way as the
            ' generating overload, so this insert cannot join a caller's transaction.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    With scCommand
                        ' The key is sent as SqlDbType.Int to match the Integer argument and the
                        ' Int type that the Update overloads use in their WHERE clause.
                        .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                        .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                        .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                        .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                        .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                        .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                        ' A duplicate or otherwise rejected key raises a SqlException here, which
                        ' the Catch below turns into an ApplicationException.
                        .ExecuteNonQuery()
                    End With
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message text is the same as in the generating Insert, so the stack trace, not
            ' the message, tells which overload failed.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region

#Region "INSERT using user-defined connection string"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" and returns the value of [InventoryNewPOItemID].
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String) As Integer

        ' The caller owns scConnection: it must already be open, and this method neither opens,
        ' closes nor disposes it, so the caller can run several statements on one session.
        Dim intInventoryNewPOItemID As Integer

        Try
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' The command is built without a transaction. SqlClient refuses to run a command on a
            ' connection that has a pending local transaction unless the command is enlisted, so
            ' callers that hold a transaction should use the overload that takes stTransaction.
            Using scCommand As New SqlCommand(strSql, scConnection)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    .ExecuteNonQuery()
                End With
            End Using

            ' The identity query reuses the caller's connection, which keeps it in the same
            ' session as the INSERT just executed; this session link is what makes @@Identity
            ' refer to that row.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                intInventoryNewPOItemID = _
                        CInt(scCommand.ExecuteScalar())
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' As elsewhere, an abort passes through untouched; the caller's connection stays open
            ' and remains the caller's responsibility.
            Throw

        Catch ex As Exception
            ' Wrapping does not close or reset the caller's connection, so after a failure the
            ' caller decides whether to keep using it.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try

        ' The returned key belongs to a row that is already committed on this connection, because
        ' no transaction is involved.
        Return intInventoryNewPOItemID
    End Function

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" with the given [InventoryNewPOItemID].
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' This overload inserts with an explicit key on the caller's open connection and leaves
        ' that connection open afterward.
        Try
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemID], " & _
                    "[InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemID, " & _
                    "@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' The same no-transaction precondition applies: the connection must not have a pending
            ' local transaction, or executing this command fails.
            Using scCommand As New SqlCommand(strSql, scConnection)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Any failure, including a duplicate key, is reported through this wrapped exception;
            ' nothing has been changed on the caller's connection that needs undoing.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region

#Region "INSERT using user-defined connection string and Database Transaction"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" and returns the value of [InventoryNewPOItemID].
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="stTransaction">Database Transaction to use. Allows for Rollbacks.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String) As Integer

        ' In this overload both statements run inside the caller's transaction, so the new row and
        ' its key become permanent only if the caller commits.
        Dim intInventoryNewPOItemID As Integer

        Try
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' Passing stTransaction enlists the INSERT in the caller's transaction. The
            ' transaction must belong to scConnection, or SqlClient rejects the command.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    .ExecuteNonQuery()
                End With
            End Using

            ' The identity query must be enlisted in the same transaction as the INSERT; without
            ' it SqlClient would refuse to run the query on a connection with a pending
            ' transaction.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                intInventoryNewPOItemID = _
                        CInt(scCommand.ExecuteScalar())
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' The transaction is left exactly as it is; rolling back after an abort is up to the
            ' caller.
            Throw

        Catch ex As Exception
            ' The method never commits or rolls back. After this exception the caller still holds
            ' an open transaction and must end it.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try

        ' If the caller later rolls back, this key no longer matches any row.
        Return intInventoryNewPOItemID
    End Function

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Adds a record to the table "iInventoryNewPOItem" with the given [InventoryNewPOItemID].
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="stTransaction">Database Transaction to use. Allows for Rollbacks.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' The explicit-key insert runs inside the caller's transaction, so a rollback by the
        ' caller removes the row.
        Try
            Dim strSql As String = "INSERT INTO [iInventoryNewPOItem] ([InventoryNewPOItemID], " & _
                    "[InventoryNewPOItemDate], " & _
                    "[InventoryNewPOItemUserName], " & _
                    "[InventoryNewPOItemQty], " & _
                    "[NewPONo], " & _
                    "[NewPOItemNo]) " & _
                    "VALUES (@InventoryNewPOItemID, " & _
                    "@InventoryNewPOItemDate, " & _
                    "@InventoryNewPOItemUserName, " & _
                    "@InventoryNewPOItemQty, " & _
                    "@NewPONo, " & _
                    "@NewPOItemNo)"

            ' Connection and transaction must belong together, as in the other transactional
            ' overloads; the command does not begin or end the transaction.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    ' Duplicate-key or constraint errors raised here reach the caller while the
                    ' transaction is still open.
                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Only the error is reported; the transaction's fate is left to the caller's own error
            ' handling.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Insert: Error inserting record " & _
                    "to table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region
#End Region

#Region "UPDATE"

#Region "UPDATE using application-wide connection string"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' Every data column is overwritten with the arguments, so a caller that changes one field
        ' must still pass the current values of the other four.
        Try
            ' The row is found only by InventoryNewPOItemID. If no row has that ID, the statement
            ' matches zero rows and finishes without an error.
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET [InventoryNewPOItemDate] = @InventoryNewPOItemDate, " & _
                    "[InventoryNewPOItemUserName] = @InventoryNewPOItemUserName, " & _
                    "[InventoryNewPOItemQty] = @InventoryNewPOItemQty, " & _
                    "[NewPONo] = @NewPONo, " & _
                    "[NewPOItemNo] = @NewPOItemNo " & _
                    "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' The method opens and disposes its own connection, the same way as the self-contained
            ' Insert overloads.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    With scCommand
                        ' The key parameter appears only in the WHERE clause, so an update can
                        ' never change a row's ID.
                        .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                        .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                        .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                        .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                        .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                        .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                        ' The affected-row count is ignored, so an ID that matches no row goes
                        ' unreported.
                        .ExecuteNonQuery()
                    End With
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The update error prefix names Update rather than Insert, which distinguishes the two
            ' operations in logs.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates specified fields in a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''<param name="aspParams">Array of SqlParameters to be updated, each named with '@' followed by the column name.</param>
    '''<remarks>Example call: Update(intRecID, 
    '''                    New SqlParameter("@Quantity", intQuantity), 
    '''                    New SqlParameter("@FirstName", strFirstName))</remarks>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal intInventoryNewPOItemID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        ' Collects one "[column] = @column" fragment per caller parameter; these fragments become
        ' the SET list.
        Dim lstParams As New List(Of String)

        Try
            ' Every parameter is checked before any SQL is built or sent, so a bad name stops the
            ' update before the connection is opened.
            For Each sp As SqlParameter In aspParams
                ' The column name is taken from the parameter name, so each name must start with
                ' '@'. This check throws inside the Try, so it reaches the caller wrapped, for
                ' example as "clsDbiInventoryNewPOItem.Update: Error updating record in table
                ' "iInventoryNewPOItem": Parameter name missing leading '@'. Parameter: NewPONo".
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & sp.ParameterName)
                End If
                ' TrimStart removes every leading '@'. For example, "@NewPONo" produces "[NewPONo]
                ' = @NewPONo", which assigns the column from the parameter of the same name.
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' With "@NewPONo" and "@InventoryNewPOItemQty" passed in, the statement becomes
            ' "UPDATE [iInventoryNewPOItem] SET [NewPONo] = @NewPONo, [InventoryNewPOItemQty] =
            ' @InventoryNewPOItemQty WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID". With
            ' no parameters the SET list is empty, the server rejects the statement, and the error
            ' arrives wrapped.
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET " & String.Join(", ", lstParams.ToArray()) & _
                    " WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' The connection is opened only after the SQL text has been built, so validation
            ' failures never cost a connection.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    With scCommand
                        ' The key is added by this method, separately from the caller's
                        ' parameters, so the WHERE clause always binds to intInventoryNewPOItemID.
                        .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                        ' The caller's SqlParameter objects are placed in this command's
                        ' collection with their own types and values. A SqlParameter can belong to
                        ' only one collection at a time, so instances still attached to another
                        ' command raise an error here.
                        .Parameters.AddRange(aspParams)
                        .ExecuteNonQuery()
                    End With
                End Using

                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Validation errors and database errors share this wrapper, so the inner exception is
            ' what tells them apart.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region

#Region "UPDATE using user-defined connection string"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' The full-column update runs on the caller's open connection, which this method leaves
        ' open.
        Try
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET [InventoryNewPOItemDate] = @InventoryNewPOItemDate, " & _
                    "[InventoryNewPOItemUserName] = @InventoryNewPOItemUserName, " & _
                    "[InventoryNewPOItemQty] = @InventoryNewPOItemQty, " & _
                    "[NewPONo] = @NewPONo, " & _
                    "[NewPOItemNo] = @NewPOItemNo " & _
                    "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' Because no transaction is attached, the caller's connection must not have a pending
            ' local transaction when this runs.
            Using scCommand As New SqlCommand(strSql, scConnection)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The caller's connection is left as it was; a failure only produces this wrapped
            ' exception.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates specified fields in a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''<param name="aspParams">Array of SqlParameters to be updated, each named with '@' followed by the column name.</param>
    '''<remarks>Example call: Update(scConnection, intRecID, 
    '''                    New SqlParameter("@Quantity", intQuantity), 
    '''                    New SqlParameter("@FirstName", strFirstName))</remarks>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        ' The partial update builds its SET list the same way as the self-contained version but
        ' runs on the caller's open connection.
        Dim lstParams As New List(Of String)

        Try
            ' Names are validated before the command is created, so a malformed name leaves the
            ' caller's connection unused.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & sp.ParameterName)
                End If
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' The SQL is built the same way as in the self-contained partial update, so the same
            ' rules apply: an empty parameter list is rejected by the server, and the column names
            ' come straight from the parameter names.
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET " & String.Join(", ", lstParams.ToArray()) & _
                    " WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' The command is not enlisted in any transaction, so this overload needs a connection
            ' with no pending local transaction.
            Using scCommand As New SqlCommand(strSql, scConnection)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    ' The caller's parameters are added after the key, in their given order; the
                    ' order affects only the collection, because binding is by name.
                    .Parameters.AddRange(aspParams)
                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Like every Update here, the key-not-found case is silent, so only real errors reach
            ' this handler.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region

#Region "UPDATE using user-defined connection string and Database Transaction"
    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="stTransaction">Database Transaction to use. Allows for Rollbacks.</param>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal dtInventoryNewPOItemDate As Date, _
            ByVal strInventoryNewPOItemUserName As String, _
            ByVal intInventoryNewPOItemQty As Integer, _
            ByVal strNewPONo As String, _
            ByVal strNewPOItemNo As String)

        ' The full-column update is enlisted in the caller's transaction and becomes permanent
        ' only on commit.
        Try
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET [InventoryNewPOItemDate] = @InventoryNewPOItemDate, " & _
                    "[InventoryNewPOItemUserName] = @InventoryNewPOItemUserName, " & _
                    "[InventoryNewPOItemQty] = @InventoryNewPOItemQty, " & _
                    "[NewPONo] = @NewPONo, " & _
                    "[NewPOItemNo] = @NewPOItemNo " & _
                    "WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' The transaction must have been started on scConnection; the command just joins it.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                With scCommand
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    .Parameters.Add("@InventoryNewPOItemDate", SqlDbType.DateTime).Value = dtInventoryNewPOItemDate
                    .Parameters.Add("@InventoryNewPOItemUserName", SqlDbType.NVarChar).Value = strInventoryNewPOItemUserName
                    .Parameters.Add("@InventoryNewPOItemQty", SqlDbType.Int).Value = intInventoryNewPOItemQty
                    .Parameters.Add("@NewPONo", SqlDbType.NVarChar).Value = strNewPONo
                    .Parameters.Add("@NewPOItemNo", SqlDbType.NVarChar).Value = strNewPOItemNo

                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The transaction stays open after this exception, and the caller must roll back or
            ' commit.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub

    '''--------------------------------------------------------------------------------
    '''<summary>
    '''Updates specified fields in a record in the table "iInventoryNewPOItem".
    '''</summary>
    '''<param name="scConnection">Database Connection to use. Allows for use of Database Transactions.</param>
    '''<param name="stTransaction">Database Transaction to use. Allows for Rollbacks.</param>
    '''<param name="intInventoryNewPOItemID">This is part of the primary key.</param>
    '''<param name="aspParams">Array of SqlParameters to be updated, each named with '@' followed by the column name.</param>
    '''<remarks>Example call: Update(scConnection, stTransaction, intRecID, 
    '''                    New SqlParameter("@Quantity", intQuantity), 
    '''                    New SqlParameter("@FirstName", strFirstName))</remarks>
    '''--------------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal intInventoryNewPOItemID As Integer, _
            ByVal ParamArray aspParams() As SqlParameter)

        ' The transactional partial update combines the dynamic SET list with enlistment in the
        ' caller's transaction.
        Dim lstParams As New List(Of String)

        Try
            ' Validation happens before anything touches the transaction, so a bad name leaves the
            ' transaction unaffected.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                            "Parameter: " & sp.ParameterName)
                End If
                ' The mapping is the same as elsewhere: each parameter name minus its leading '@'
                ' characters becomes the bracketed column name.
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' The WHERE clause again refers to @InventoryNewPOItemID, which is supplied separately
            ' from the caller's parameters.
            Dim strSql As String = "UPDATE [iInventoryNewPOItem] SET " & String.Join(", ", lstParams.ToArray()) & _
                    " WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

            ' Enlisting stTransaction lets this update be rolled back together with other
            ' statements the caller ran in the same transaction.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                With scCommand
                    ' The key parameter is added first, as in the other partial updates, before
                    ' the caller's parameters are appended.
                    .Parameters.Add("@InventoryNewPOItemID", SqlDbType.Int).Value = intInventoryNewPOItemID
                    .Parameters.AddRange(aspParams)
                    .ExecuteNonQuery()
                End With
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Commit or rollback remains the caller's job after this wrapped error, as in every
            ' transactional overload in the class.
            Throw New ApplicationException("clsDbiInventoryNewPOItem.Update: Error updating " & _
                    "record in table ""iInventoryNewPOItem"": " & _
                    ex.Message, ex)

        End Try
    End Sub
#End Region
#End Region

End Class
