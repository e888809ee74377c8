' Writes rows of the iItemCheckOut table through parameterized INSERT and UPDATE statements, in
' overloads that differ in who supplies the connection and whether the key is given. Overloads
' without a connection argument open their own from ApplicationVariables.gConnectionString and
' dispose it before returning; the rest run on the caller's connection, and optionally its
' transaction, and leave them open. Inserts that omit ItemCheckOutID read the new key back with
' SELECT @@Identity on that same connection right after the insert. Any failure other than a
' thread abort comes out as an ApplicationException naming method and table, with the original as
' inner exception.
Option Explicit On
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemCheckOut

    ''' <summary>
    ''' Inserts one row, letting the database assign ItemCheckOutID, and returns that new key. It
    ''' opens and owns a private connection for the call, so it cannot join a caller's transaction.
    ''' Every column is written, so callers must supply a value for each even when the check-out has
    ''' not been returned.
    ''' </summary>
    Friend Shared Function Insert(ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long) As Long
        Try
            ' The column list and the VALUES list must stay in the same order as each other; the
            ' parameters themselves bind by name, so the order of the Add calls below does not
            ' matter.
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            ' Disposed by the Using even when an exception escapes, so a failed insert does not
            ' leave the connection open.
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(sSql, cnConnection)
                    With cmCommand.Parameters
                        .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        ' SqlDbType.DateTime only holds dates from 1753-01-01 onward, so an
                        ' uninitialised Date (#1/1/0001#) here or for the return date makes
                        ' SqlClient raise an overflow error, which surfaces as the wrapped
                        ' ApplicationException below.
                        .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                        ' No size is given, so SqlClient sizes the NVarChar parameter from the
                        ' string; a Nothing string leaves the parameter without a value rather
                        ' than sending NULL, and the statement then fails for a missing parameter.
                        .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                        .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                        .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                        .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                        .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                        .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                        .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                        .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                        .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    End With
                    ' The affected-row count is ignored; success is judged only by the absence of
                    ' an exception.
                    cmCommand.ExecuteNonQuery()
                End Using
                ' Obtain the unique ID of the last row inserted into this table
                Dim lngNewID As Long
                ' @@Identity returns the last identity value generated in this connection's
                ' session, which is why the query runs on the same open connection immediately
                ' after the insert; a separate connection would not see it.
                Using cmCommand As New SqlCommand("SELECT @@Identity", cnConnection)
                    ' @@Identity comes back as a numeric value converted here to Long; if no
                    ' identity value has been generated in the session the result is DBNull, the
                    ' conversion throws InvalidCastException, and that is wrapped below.
                    lngNewID = CType(cmCommand.ExecuteScalar, Long)
                End Using
                ' The Using would also close the connection on exit, including on error paths
                ' where this line is skipped.
                cnConnection.Close()
                Return lngNewID
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            ' Rethrown as is so that an aborting thread propagates as ThreadAbortException instead
            ' of being turned into an ApplicationException by the general handler that follows.
            Throw
        Catch ex As Exception
            ' The original message is appended and the exception kept as InnerException, so
            ' callers see the SQL error text while the outer message names the method and table.
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Inserts a row with a caller-chosen ItemCheckOutID on a private connection and returns
    ''' nothing, so no identity read-back is done. If that column is an identity column, SQL Server
    ''' rejects the explicit value unless IDENTITY_INSERT is on for the table in the session.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngItemCheckOutID As Long, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long)
        Try
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemCheckOutID, @ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(sSql, cnConnection)
                    With cmCommand.Parameters
                        .Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                        .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                        .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                        .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                        .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                        .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                        .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                        .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                        .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                        .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                        .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    End With
                    ' Nothing is read back; the caller already knows the key it passed.
                    cmCommand.ExecuteNonQuery()
                End Using
                cnConnection.Close()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Same insert as the first overload but on a connection the caller owns: it must already be
    ''' open, is neither opened nor closed here, and must have no pending transaction, because
    ''' SqlClient refuses a command without its Transaction set on such a connection. The overload
    ''' taking a SqlTransaction covers that case.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long) As Long
        Try
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            ' If scConnection is closed, creating the command still succeeds but ExecuteNonQuery
            ' throws InvalidOperationException, reported through the wrapper below.
            Using cmCommand As New SqlCommand(sSql, scConnection)
                With cmCommand.Parameters
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                    .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                    .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                    .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                    .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                End With
                cmCommand.ExecuteNonQuery()
            End Using
            ' Obtain the unique ID of the last row inserted into this table
            Dim lngNewID As Long
            ' Both commands share scConnection, so the identity read comes from the insert's
            ' session; unlike the first overload nothing is closed afterwards, leaving the
            ' connection for the caller's next statement.
            Using cmCommand As New SqlCommand("SELECT @@Identity", scConnection)
                lngNewID = CType(cmCommand.ExecuteScalar, Long)
            End Using
            Return lngNewID

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Explicit-key insert on the caller's open connection; like the other connection overloads it
    ''' leaves the connection open and cannot run while the connection has an uncommitted
    ''' transaction.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemCheckOutID As Long, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long)
        Try
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemCheckOutID, @ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            Using cmCommand As New SqlCommand(sSql, scConnection)
                With cmCommand.Parameters
                    .Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                    .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                    .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                    .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                    .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                End With
                cmCommand.ExecuteNonQuery()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


    Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlTransaction, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long) As Long
        Try
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            ' SqlClient requires the pending transaction on every command run on its connection; a
            ' transaction from a different connection makes execution throw
            ' InvalidOperationException.
            Using cmCommand As New SqlCommand(sSql, scConnection, stTransaction)
                With cmCommand.Parameters
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                    .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                    .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                    .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                    .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                End With
                cmCommand.ExecuteNonQuery()
            End Using
            ' Obtain the unique ID of the last row inserted into this table
            Dim lngNewID As Long
            ' The identity query must carry the same transaction as the insert; without it
            ' SqlClient rejects the command because the connection has a pending transaction.
            Using cmCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                lngNewID = CType(cmCommand.ExecuteScalar, Long)
            End Using
            Return lngNewID

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Explicit-key insert enlisted in the caller's transaction; committing or rolling back, and
    ''' closing the connection, remain with the caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, stTransaction As SqlTransaction, ByVal lngItemCheckOutID As Long, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long)
        Try
            Dim sSql As String = "INSERT INTO [iItemCheckOut] ([ItemCheckOutID], [ItemID], [ItemCheckOutDateTime], [ItemCheckOutNote], [ItemCheckOutSerialNumber], [PalletID], [LotID], [ContactID], [JobID], [ItemCheckOutIsReturned], [ItemCheckOutReturnDateTime], [LocationID]) VALUES (@ItemCheckOutID, @ItemID, @ItemCheckOutDateTime, @ItemCheckOutNote, @ItemCheckOutSerialNumber, @PalletID, @LotID, @ContactID, @JobID, @ItemCheckOutIsReturned, @ItemCheckOutReturnDateTime, @LocationID)"

            Using cmCommand As New SqlCommand(sSql, scConnection, stTransaction)
                With cmCommand.Parameters
                    .Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                    .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                    .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                    .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                    .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                End With
                ' Nothing is committed here; the row persists only if the caller later commits
                ' stTransaction.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Insert: Error inserting record to table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Overwrites every non-key column of the row whose ItemCheckOutID matches, on a private
    ''' connection; no column can be left as it was, whereas the ParamArray overload sets only
    ''' chosen columns. If no row has that ID the statement changes nothing and no error is raised,
    ''' because the row count is not checked.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngItemCheckOutID As Long, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long)
        Try
            Dim sSql As String = "UPDATE [iItemCheckOut] SET [ItemID] = @ItemID, [ItemCheckOutDateTime] = @ItemCheckOutDateTime, [ItemCheckOutNote] = @ItemCheckOutNote, [ItemCheckOutSerialNumber] = @ItemCheckOutSerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [ContactID] = @ContactID, [JobID] = @JobID, [ItemCheckOutIsReturned] = @ItemCheckOutIsReturned, [ItemCheckOutReturnDateTime] = @ItemCheckOutReturnDateTime, [LocationID] = @LocationID WHERE [ItemCheckOutID] = @ItemCheckOutID"
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()
                Using cmCommand As New SqlCommand(sSql, cnConnection)
                    With cmCommand.Parameters
                        ' The key is used only in the WHERE clause, so it selects the row but is
                        ' never itself changed.
                        .Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                        .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                        .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                        .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                        .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                        .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                        .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                        .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                        .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                        .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                        .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                        .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                    End With
                    cmCommand.ExecuteNonQuery()
                End Using
                cnConnection.Close()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


    Friend Shared Sub Update(ByVal lngItemCheckOutID As Long, ParamArray aspParams() As SqlParameter)
        Try
            ' Create a list to store each parameter as a string in the form "[c] = @c"
            ' this is necessary for binding the column to the value from the UPDATE statement
            Dim al As New List(Of String)

            ' Iterate through each requested parameter to be updated and add a string to the list
            For Each sp As SqlParameter In aspParams
                ' The check ensures TrimStart yields the column name and that the placeholder in
                ' the SQL matches the parameter name; a name without '@' fails before any
                ' connection is opened, and that exception is then rewrapped by the handler at the
                ' end.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' store the string as an item in the list
                al.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' build the sSql string for the UPDATE statement by joining each parameter item in the list
            ' into a single string separated by a comma and a space
            Dim sSql As String = "UPDATE [iItemCheckOut] SET " & String.Join(", ", al.ToArray) & " WHERE [ItemCheckOutID] = @ItemCheckOutID"

            ' Open a connection to the DB
            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The SQL text is fully built before this point, so badly named parameters are
                ' rejected without touching the database.
                cnConnection.Open()
                ' Create a new command with the sSql statement and the open connection
                Using cmCommand As New SqlCommand(sSql, cnConnection)
                    ' Add the primary key parameter to the command
                    cmCommand.Parameters.Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                    ' Add all the parameters passed into the sub to the command
                    cmCommand.Parameters.AddRange(aspParams)
                    ' With an empty aspParams the SET clause is empty and the server rejects the
                    ' statement. Each SqlParameter can belong to only one parameter collection, so
                    ' parameters taken from another command make the AddRange above throw
                    ' ArgumentException.
                    cmCommand.ExecuteNonQuery()
                End Using
                ' close the connection
                cnConnection.Close()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Full-row update on the caller's open connection, which stays open afterwards; there is no
    ''' transaction argument, so it cannot be used while the connection has a pending transaction.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemCheckOutID As Long, ByVal lngItemID As Long, ByVal dtItemCheckOutDateTime As Date, ByVal strItemCheckOutNote As String, ByVal strItemCheckOutSerialNumber As String, ByVal lngPalletID As Long, ByVal lngLotID As Long, ByVal lngContactID As Long, ByVal lngJobID As Long, ByVal blnItemCheckOutIsReturned As Boolean, ByVal dtItemCheckOutReturnDateTime As Date, ByVal lngLocationID As Long)
        Try
            Dim sSql As String = "UPDATE [iItemCheckOut] SET [ItemID] = @ItemID, [ItemCheckOutDateTime] = @ItemCheckOutDateTime, [ItemCheckOutNote] = @ItemCheckOutNote, [ItemCheckOutSerialNumber] = @ItemCheckOutSerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [ContactID] = @ContactID, [JobID] = @JobID, [ItemCheckOutIsReturned] = @ItemCheckOutIsReturned, [ItemCheckOutReturnDateTime] = @ItemCheckOutReturnDateTime, [LocationID] = @LocationID WHERE [ItemCheckOutID] = @ItemCheckOutID"
            Using cmCommand As New SqlCommand(sSql, scConnection)
                With cmCommand.Parameters
                    .Add("@ItemCheckOutID", SqlDbType.BigInt).Value = lngItemCheckOutID
                    .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    .Add("@ItemCheckOutDateTime", SqlDbType.DateTime).Value = dtItemCheckOutDateTime
                    .Add("@ItemCheckOutNote", SqlDbType.NVarChar).Value = strItemCheckOutNote
                    .Add("@ItemCheckOutSerialNumber", SqlDbType.NVarChar).Value = strItemCheckOutSerialNumber
                    .Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    .Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    .Add("@ContactID", SqlDbType.BigInt).Value = lngContactID
                    .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    .Add("@ItemCheckOutIsReturned", SqlDbType.Bit).Value = blnItemCheckOutIsReturned
                    .Add("@ItemCheckOutReturnDateTime", SqlDbType.DateTime).Value = dtItemCheckOutReturnDateTime
                    .Add("@LocationID", SqlDbType.BigInt).Value = lngLocationID
                End With
                ' As in the other updates, an ID that matches no row leaves the table unchanged
                ' without raising an error.
                cmCommand.ExecuteNonQuery()
            End Using

        Catch exThreadEx As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiItemCheckOut.Update: Error updating record in table ""iItemCheckOut"": " & ex.Message, ex)
        End Try
    End Sub


End Class
