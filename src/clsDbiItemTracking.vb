' Reads and writes rows of the SQL Server table iItemTracking through parameterized commands, with
' one static method per operation and overloads that differ in who owns the connection. Overloads
' without a connection argument open their own from gConnectionString and close it before
' returning. Overloads taking an SqlConnection expect it to be open and leave it open. Those that
' also take an SqlTransaction enlist every command they run in it, so several calls can commit or
' roll back together. Insert comes either as a Function that lets the server assign ItemTrackingID
' and returns it, or as a Sub that writes a caller-supplied ID, while Update either rewrites all
' five data columns or sets only the columns named by caller-supplied SqlParameter objects.
Option Strict On

Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiItemTracking
    Friend Shared Function Insert(ByVal strItemTrackingSerialNumber As String, _
                                  ByVal lngPalletID As Long, _
                                  ByVal lngLotID As Long, _
                                  ByVal blnIsInInventory As Boolean, _
                                  ByVal lngInventoryID As Long) As Long

        Try
            ' ItemTrackingID is left out of the column list so the server supplies it; the other
            ' five columns map one-to-one to the parameters added below.
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method and also closes the connection,
            'when done. It closes the connection just like the conn.close would do.
            Using scConnection As _
                New SqlConnection(gConnectionString)
                ' The connection is opened before any command is created; End Using disposes it
                ' even when a command throws, so no connection is left open on failure.
                scConnection.Open()

                'The using statement automatically sets the objects Dispose method.
                Using cmdInsert As New SqlCommand(strSQL, scConnection)
                    'Add parameters to the INSERT statement.

                    cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                    ' Each ID goes to the server as BigInt, the SQL type that holds the full range
                    ' of a VB Long.
                    cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    ' The Boolean is sent as a bit, so True is stored as 1 and False as 0.
                    cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                    cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                    ' The returned row count is ignored; a constraint violation on any column
                    ' surfaces here as a SqlException and is wrapped by the catch below.
                    cmdInsert.ExecuteNonQuery()
                End Using

                Dim lngNewAutoNumber As Long

                'Get the new AutoNumber.
                Using cmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity comes back as a numeric value and CType converts it to Long; if
                    ' the server returns NULL because no identity value was generated in the
                    ' session, the conversion throws and the caller gets the wrapped error instead
                    ' of an ID.
                    lngNewAutoNumber = CType(cmd.ExecuteScalar(), Long)
                End Using

                ' The connection is closed before returning; End Using would close it on the way
                ' out as well, so the outcome is the same either way.
                scConnection.Close()

                Return lngNewAutoNumber
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            ' The ThreadAbortException clause above rethrows that exception unchanged so it is not
            ' turned into an ApplicationException here. Every other failure gets the method prefix
            ' plus the inner message, for example 'clsDbiItemTracking.Insert: Error inserting
            ' record to table "iItemTracking": ' followed by the server's text, and the original
            ' is kept as InnerException.
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Function

    ''' <summary>
    ''' Adds a row with a caller-chosen ItemTrackingID and returns nothing. If ItemTrackingID is an
    ''' identity column, SQL Server rejects an explicit value unless IDENTITY_INSERT is on for the
    ''' table in the session, and this overload runs on a connection it opens itself.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            ' Same statement as the auto-ID form, but with ItemTrackingID in the column list; if
            ' that column is unique, a value already in use fails as a key violation.
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingID, @ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method and also closes the connection,
            'when done. It closes the connection just like the conn.close would do.
            Using scConnection As _
                New SqlConnection(gConnectionString)
                scConnection.Open()

                'The using statement automatically sets the objects Dispose method.
                Using cmdInsert As New SqlCommand(strSQL, scConnection)
                    'Add parameters to the INSERT statement.

                    cmdInsert.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                    ' The NVarChar size is taken from the string's length; a Nothing string is not
                    ' sent as NULL, so the server reports the parameter as not supplied and the
                    ' call fails.
                    cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                    cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                    cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                    ' No key is read back because the caller already supplied it.
                    cmdInsert.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Auto-ID insert on a connection the caller owns: it must already be open and is neither
    ''' opened nor closed here. If the connection has a pending local transaction, SqlClient refuses
    ''' commands that do not carry it, so callers in a transaction need the SqlTransaction overload
    ''' instead.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal strItemTrackingSerialNumber As String, _
                                  ByVal lngPalletID As Long, _
                                  ByVal lngLotID As Long, _
                                  ByVal blnIsInInventory As Boolean, _
                                  ByVal lngInventoryID As Long) As Long

        Try
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method.
            Using cmdInsert As New SqlCommand(strSQL, scConnection)
                'Add parameters to the INSERT statement.

                cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' The INSERT and the identity query run back to back on the caller's connection,
                ' with nothing else issued in between by this method.
                cmdInsert.ExecuteNonQuery()
            End Using

            Dim lngNewAutoNumber As Long

            'Get the new AutoNumber.
            Using cmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' @@Identity gives the last identity value generated in this connection's session,
                ' which is why this SELECT must directly follow the INSERT above.
                lngNewAutoNumber = CType(cmd.ExecuteScalar(), Long)
            End Using

            ' The connection stays open and belongs to the caller.
            Return lngNewAutoNumber
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert on an open, caller-owned connection. Because the session is the caller's,
    ''' a caller writing to an identity column can enable IDENTITY_INSERT on that same connection
    ''' before calling.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingID, @ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method.
            Using cmdInsert As New SqlCommand(strSQL, scConnection)
                'Add parameters to the INSERT statement.

                cmdInsert.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                ' A Nothing serial number fails here as a missing parameter, the same as in the
                ' other overloads.
                cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' Nothing is read back, and the connection is left open.
                cmdInsert.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Auto-ID insert inside the caller's transaction. Both the INSERT and the identity query are
    ''' given stTransaction, because a command on a connection with a pending local transaction must
    ''' carry that transaction or SqlClient throws. The row persists only if the caller commits, but
    ''' the returned ID can be used in further statements of the same transaction.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal strItemTrackingSerialNumber As String, _
                                  ByVal lngPalletID As Long, _
                                  ByVal lngLotID As Long, _
                                  ByVal blnIsInInventory As Boolean, _
                                  ByVal lngInventoryID As Long) As Long

        Try
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method.
            Using cmdInsert As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters to the INSERT statement.

                cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' Under this transaction the new row is visible to the later statements of the
                ' same transaction before any commit.
                cmdInsert.ExecuteNonQuery()
            End Using

            Dim lngNewAutoNumber As Long

            'Get the new AutoNumber.
            Using cmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The SELECT runs in the same session and transaction as the INSERT, so it sees
                ' the value just generated.
                lngNewAutoNumber = CType(cmd.ExecuteScalar(), Long)
            End Using

            ' SQL Server does not reclaim identity values on rollback, so if the caller rolls
            ' back, this key is skipped rather than reused.
            Return lngNewAutoNumber
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Function

    ''' <summary>
    ''' Explicit-ID insert within the caller's transaction; calls sharing the same stTransaction
    ''' commit or roll back as a unit.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            Dim strSQL As String = "INSERT INTO [iItemTracking] ([ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]) " & _
                                   "VALUES (@ItemTrackingID, @ItemTrackingSerialNumber, @PalletID, @LotID, @IsInInventory, @InventoryID)"

            'The using statement automatically sets the objects Dispose method.
            Using cmdInsert As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters to the INSERT statement.

                cmdInsert.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                ' The serial number is bound as NVarChar sized to the value, so a Nothing value
                ' fails here too.
                cmdInsert.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdInsert.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdInsert.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdInsert.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdInsert.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' Any failure leaves stTransaction open; the caller decides whether to roll back.
                cmdInsert.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Insert: Error inserting record to table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites all five data columns of the row whose ItemTrackingID matches, using a connection
    ''' it opens itself. Columns the caller does not mean to change must be passed with their
    ''' current values, or they are overwritten.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            ' When no row has the given ItemTrackingID, the statement changes nothing and raises
            ' no error.
            Dim strSQL As String = "UPDATE [iItemTracking] SET " & _
                                   "[ItemTrackingSerialNumber] = @ItemTrackingSerialNumber, " & _
                                   "[PalletID] = @PalletID, " & _
                                   "[LotID] = @LotID, " & _
                                   "[IsInInventory] = @IsInInventory, " & _
                                   "[InventoryID] = @InventoryID " & _
                                   "WHERE [ItemTrackingID] = @ItemTrackingID"

            'The using statement automatically sets the objects Dispose method and also closes the connection,
            'when done. It closes the connection just like the conn.close would do.
            Using scConnection As _
                New SqlConnection(gConnectionString)
                scConnection.Open()

                'The using statement automatically sets the objects Dispose method.
                Using cmdUpdate As New SqlCommand(strSQL, scConnection)
                    'Add parameters to the UPDATE statement.

                    cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                    ' Parameters are bound by name, so adding @ItemTrackingID first still fills
                    ' the WHERE clause at the end of the statement.
                    cmdUpdate.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                    cmdUpdate.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                    cmdUpdate.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                    cmdUpdate.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                    cmdUpdate.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                    ' The affected-row count is discarded, so an ID that matches no row goes
                    ' unnoticed by the caller.
                    cmdUpdate.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update: only the columns named by the passed parameters are set, on a connection
    ''' opened here. Each SqlParameter's name without its leading '@' is used as the column name, so
    ''' each parameter must be named exactly after the column it updates and must carry its own type
    ''' and value.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngItemTrackingID As Long, ByVal ParamArray aspParams() As SqlParameter)
        Try
            ' Collects one "[column] = @name" fragment per parameter, in the order the parameters
            ' were passed.
            Dim lstParams As New List(Of String)
            For Each spThisParam As SqlParameter In aspParams
                'Add parameters to the UPDATE statement.
                If Not spThisParam.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the generic catch below wraps it again; the
                    ' caller sees the Update prefix followed by this message and the offending
                    ' name.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " & _
                                                          "Parameter: " & spThisParam.ParameterName)
                End If
                ' Example: a parameter named "@PalletID" becomes "[PalletID] = @PalletID".
                lstParams.Add("[" & spThisParam.ParameterName.TrimStart("@"c) & "] = " & spThisParam.ParameterName)
            Next
            ' With "@PalletID" and "@LotID" the text becomes "UPDATE [iItemTracking] SET
            ' [PalletID] = @PalletID, [LotID] = @LotID WHERE [ItemTrackingID] = @ItemTrackingID".
            ' With no parameters, nothing follows SET, so the server rejects the statement and the
            ' error arrives wrapped.
            Dim stUpdate As String = "UPDATE [iItemTracking] SET " & _
                                     String.Join(", ", lstParams.ToArray) & _
                                     " WHERE [ItemTrackingID] = @ItemTrackingID"
            'The using statement automatically sets the objects Dispose method and also closes the connection,
            'when done. It closes the connection just like the conn.close would do.
            Using scConnection As _
                New SqlConnection(gConnectionString)
                scConnection.Open()

                'The using statement automatically calls the objects Dispose method.
                Using cmdUpdate As New SqlCommand(stUpdate, scConnection)
                    'Add the known parameters to the UPDATE statement.
                    cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                    'Add the user defined parameters to the UPDATE statement.
                    cmdUpdate.Parameters.AddRange(aspParams)
                    ' AddRange attaches the caller's SqlParameter objects to this command's
                    ' collection, and an SqlParameter can belong to only one collection at a time,
                    ' so each call needs freshly created parameter instances.
                    cmdUpdate.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update on the caller's open connection, which stays open afterwards. The connection
    ''' must not have a pending local transaction; the SqlTransaction overload exists for that case.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            Dim strSQL As String = "UPDATE [iItemTracking] SET " & _
                                   "[ItemTrackingSerialNumber] = @ItemTrackingSerialNumber, " & _
                                   "[PalletID] = @PalletID, " & _
                                   "[LotID] = @LotID, " & _
                                   "[IsInInventory] = @IsInInventory, " & _
                                   "[InventoryID] = @InventoryID " & _
                                   "WHERE [ItemTrackingID] = @ItemTrackingID"

            'The using statement automatically sets the objects Dispose method.
            Using cmdUpdate As New SqlCommand(strSQL, scConnection)
                'Add parameters to the UPDATE statement.

                cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                ' Every column is overwritten, so the serial number must be the intended value,
                ' and it cannot be Nothing.
                cmdUpdate.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdUpdate.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdUpdate.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdUpdate.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdUpdate.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' As in the other full updates, an ID that matches no row is not reported.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update on the caller's open connection. The names are checked and the SET list is
    ''' built before any command is created, so a bad name fails without sending anything to the
    ''' server.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim lstParams As New List(Of String)
            For Each spThisParam As SqlParameter In aspParams
                'Add parameters to the UPDATE statement.
                If Not spThisParam.ParameterName.StartsWith("@") Then
                    ' Wrapped by the catch below like any other failure, so callers only need to
                    ' catch ApplicationException.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " & _
                                                          "Parameter: " & spThisParam.ParameterName)
                End If
                ' TrimStart drops the '@' so the bracketed part names the column while the right
                ' side stays the parameter placeholder.
                lstParams.Add("[" & spThisParam.ParameterName.TrimStart("@"c) & "] = " & spThisParam.ParameterName)
            Next
            Dim stUpdate As String = "UPDATE [iItemTracking] SET " & _
                                     String.Join(", ", lstParams.ToArray) & _
                                     " WHERE [ItemTrackingID] = @ItemTrackingID"
            'The using statement automatically calls the objects Dispose method.
            Using cmdUpdate As New SqlCommand(stUpdate, scConnection)
                'Add the known parameters to the UPDATE statement.
                cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                'Add the user defined parameters to the UPDATE statement.
                cmdUpdate.Parameters.AddRange(aspParams)
                ' The parameters from aspParams stay attached to this command's collection, so new
                ' instances must be built for the next call.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Full-row update that joins the caller's transaction, taking effect only when the caller
    ''' commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal strItemTrackingSerialNumber As String, _
                             ByVal lngPalletID As Long, _
                             ByVal lngLotID As Long, _
                             ByVal blnIsInInventory As Boolean, _
                             ByVal lngInventoryID As Long)

        Try
            Dim strSQL As String = "UPDATE [iItemTracking] SET " & _
                                   "[ItemTrackingSerialNumber] = @ItemTrackingSerialNumber, " & _
                                   "[PalletID] = @PalletID, " & _
                                   "[LotID] = @LotID, " & _
                                   "[IsInInventory] = @IsInInventory, " & _
                                   "[InventoryID] = @InventoryID " & _
                                   "WHERE [ItemTrackingID] = @ItemTrackingID"

            'The using statement automatically sets the objects Dispose method.
            Using cmdUpdate As New SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters to the UPDATE statement.

                cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                cmdUpdate.Parameters.Add("@ItemTrackingSerialNumber", SqlDbType.NVarChar).Value = strItemTrackingSerialNumber
                cmdUpdate.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
                cmdUpdate.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
                cmdUpdate.Parameters.Add("@IsInInventory", SqlDbType.Bit).Value = blnIsInInventory
                cmdUpdate.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID

                ' A failure leaves the transaction open for the caller to roll back or continue.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update inside the caller's transaction, building its SET list from the parameter
    ''' names exactly as the other partial overloads do.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngItemTrackingID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        Try
            Dim lstParams As New List(Of String)
            For Each spThisParam As SqlParameter In aspParams
                'Add parameters to the UPDATE statement.
                If Not spThisParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. " & _
                                                          "Parameter: " & spThisParam.ParameterName)
                End If
                ' Example with a single parameter "@IsInInventory": the fragment is
                ' "[IsInInventory] = @IsInInventory".
                lstParams.Add("[" & spThisParam.ParameterName.TrimStart("@"c) & "] = " & spThisParam.ParameterName)
            Next
            ' That single fragment gives "UPDATE [iItemTracking] SET [IsInInventory] =
            ' @IsInInventory WHERE [ItemTrackingID] = @ItemTrackingID".
            Dim stUpdate As String = "UPDATE [iItemTracking] SET " & _
                                     String.Join(", ", lstParams.ToArray) & _
                                     " WHERE [ItemTrackingID] = @ItemTrackingID"
            'The using statement automatically calls the objects Dispose method.
            Using cmdUpdate As New SqlCommand(stUpdate, scConnection, stTransaction)
                'Add the known parameters to the UPDATE statement.
                cmdUpdate.Parameters.Add("@ItemTrackingID", SqlDbType.BigInt).Value = lngItemTrackingID
                'Add the user defined parameters to the UPDATE statement.
                cmdUpdate.Parameters.AddRange(aspParams)
                ' Runs under stTransaction, so the change is visible to the caller's later
                ' statements in that transaction and becomes permanent only when the caller
                ' commits.
                cmdUpdate.ExecuteNonQuery()
            End Using
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            Throw New System.ApplicationException("clsDbiItemTracking.Update: Error updating record in table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row the query yields from the whole table as a typed row, or Nothing when
    ''' the table is empty. No WHERE or ORDER BY is applied, so the server decides which row comes
    ''' first.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriItemTracking
        ' Stays Nothing unless the filled table holds at least one row.
        Dim drReturn As clsDriItemTracking = Nothing

        Try
            Dim strSQL As String = "SELECT [ItemTrackingID], " & _
                                   "[ItemTrackingSerialNumber], " & _
                                   "[PalletID], " & _
                                   "[LotID], " & _
                                   "[IsInInventory], " & _
                                   "[InventoryID] " & _
                                   "FROM [iItemTracking]"

            'The using statement automatically sets the objects Dispose method and also closes the connection,
            'when done. It closes the connection just like the conn.close would do.
            Using scConnection As _
                New SqlConnection(gConnectionString)
                scConnection.Open()

                'The using statement automatically sets the objects Dispose method.
                Using cmdSelect As New SqlCommand(strSQL, scConnection)
                    ' The adapter runs the SELECT and loads every row into the typed table, even
                    ' though only one row is kept.
                    Using daAdapter As New SqlDataAdapter(cmdSelect)
                        ' The rows of clsDtiItemTracking are cast to clsDriItemTracking below, so
                        ' that table's row type must be that class or the cast throws and is
                        ' wrapped.
                        Using dtTable As New clsDtiItemTracking
                            daAdapter.Fill(dtTable)

                            ' Checking the count first avoids indexing an empty table, which would
                            ' throw.
                            If dtTable.Rows.Count > 0 Then
                                drReturn = CType(dtTable.Rows(0), clsDriItemTracking)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

            ' Nothing means the table had no rows; any failure comes out as an
            ' ApplicationException instead.
            Return drReturn
        Catch doMyException As System.Threading.ThreadAbortException
            'Catch the ThreadAbortException that occurs when the Response.End method is called.
            Throw
        Catch doMyException As Exception
            ' Failures are wrapped the same way as in the other methods, with the GetDataRow
            ' prefix and the original kept as InnerException.
            Throw New System.ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & doMyException.Message, doMyException)
        End Try
    End Function
End Class
