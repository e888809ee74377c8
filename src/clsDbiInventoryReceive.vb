' These methods add and change rows in the iInventoryReceive table, always binding values as
' parameters rather than joining them into the SQL text. Each operation comes in overloads that
' differ only in connection handling: some open and close their own connection from
' gConnectionString, some run on a connection the caller has already opened, and two Insert
' overloads also enlist a caller's SqlTransaction. The Insert functions leave the key to the
' database and read it back with SELECT @@Identity on the same connection straight after the
' insert, while the Insert subs take the key from the caller. Update either overwrites all eight
' data columns or builds its SET clause from the SqlParameters it is given. Every method rethrows
' ThreadAbortException untouched and wraps any other failure in an ApplicationException that names
' the method and keeps the original as InnerException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiInventoryReceive


    ''' <summary>
    ''' Opens its own connection, inserts one row without a key value, then returns the key the
    ''' database generated for it, so callers can link later rows to it; neither the connection nor
    ''' a transaction is shared with the caller.
    ''' </summary>
    Friend Shared Function Insert(ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String) As Long

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields but the primary key, InventoryReceiveID
        'Returns:  The primary key, InventoryReceiveID

        Dim strSQL As String

        Try

            ' Column and value lists are matched by position inside the SQL, while the values are
            ' bound to them by parameter name below, so the order of the Parameters.Add calls does
            ' not matter but the two lists here must stay aligned.
            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            ' A new connection per call comes from the ADO.NET pool for this connection string,
            ' and the Using block disposes it even when an exception leaves the method early.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' SqlDbType.DateTime accepts only a limited range of dates; Date's default
                    ' value lies below it, so passing an unset date makes the execute fail,
                    ' surfacing as the ApplicationException below.
                    scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                    ' No size is given for NVarChar, so SqlClient sizes each parameter from its
                    ' value. A string argument of Nothing is not turned into DBNull, and SqlClient
                    ' then treats the parameter as not supplied, so the insert fails rather than
                    ' storing NULL.
                    scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                    scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                    scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                    scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                    scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                    scCommand.ExecuteNonQuery()

                End Using

                ' @@Identity holds the last identity value created on this connection, so this
                ' query has to run on the same open connection and right after the insert; run on
                ' a fresh connection it would not return this row's key.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity comes back from the server as a numeric value that ExecuteScalar
                    ' returns as a Decimal, which CType narrows to Long; the assignment to the
                    ' function name is what the method returns.
                    Insert = CType(scCommand.ExecuteScalar(), Long)
                End Using

                ' Close hands the connection back to the pool at once; if an exception skips this
                ' line, disposal at End Using closes it instead.
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown as is, so an aborting thread is not reported as a database error and
            ' callers still see a ThreadAbortException.
            Throw

        Catch ex As Exception

            ' Wraps the failure with the method and table named in front of the original message,
            ' keeping the original exception as InnerException for its stack trace and SQL error
            ' details.
            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Same as the Insert function above but the caller supplies InventoryReceiveID, so nothing is
    ''' read back; any error the database raises for that key value is wrapped in the
    ''' ApplicationException below.
    ''' </summary>
    Friend Shared Sub Insert(ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields, including the primary key, InventoryReceiveID
        'Returns:  Nothing

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveID, @InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The key is bound as BigInt to match the Long argument, the same type the
                    ' Insert functions return.
                    scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                    scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                    scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                    scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                    scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                    scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                    scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                    scCommand.ExecuteNonQuery()

                End Using

                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched for the same reason as in the Insert function above.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Runs on a connection the caller owns: it must already be open, and it is neither opened nor
    ''' closed here, so several calls can share one connection. Returns the generated key as the
    ''' first Insert overload does.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String) As Long

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields but the primary key, InventoryReceiveID
        'Returns:  The primary key, InventoryReceiveID

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            ' The command is not given a transaction, so if the caller has begun one on this
            ' connection SqlClient refuses to run it; the overload that takes a SqlTransaction
            ' exists for that case.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                scCommand.ExecuteNonQuery()

            End Using

            ' Runs on the caller's connection immediately after the insert, so the identity read
            ' is the one this insert created.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                Insert = CType(scCommand.ExecuteScalar(), Long)
            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort is not reported as an insert failure.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Caller-owned open connection plus a caller-chosen key; the connection is left open for the
    ''' caller, and nothing is returned.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields, including the primary key, InventoryReceiveID
        'Returns:  Nothing

        Try

            Dim strSQL As String

            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveID, @InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            ' Executes on the caller's connection without a transaction, so it cannot be used
            ' while a transaction is pending on that connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort is not turned into an ApplicationException.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Like the connection overload, but both the insert and the key lookup run inside the caller's
    ''' transaction, so the row becomes permanent only when the caller commits. If the caller rolls
    ''' back, the returned key names a row that no longer exists.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String) As Long

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields but the primary key, InventoryReceiveID
        'Returns:  The primary key, InventoryReceiveID

        Dim strSQL As String

        Try

            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            ' Passing stTransaction enlists the command; SqlClient requires this for every command
            ' on a connection with a pending transaction.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                scCommand.ExecuteNonQuery()

            End Using

            ' The identity query must be enlisted in the same transaction as well, otherwise
            ' SqlClient rejects it on this connection.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = CType(scCommand.ExecuteScalar(), Long)
            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched; the caller's transaction is left for the caller to commit or
            ' roll back.
            Throw

        Catch ex As Exception

            ' The caller's transaction is not rolled back here; after this exception the caller
            ' decides whether to roll back.
            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Function


    ''' <summary>
    ''' Transaction-enlisted insert with a caller-chosen key; commit or rollback, and closing the
    ''' connection, stay with the caller.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        'Purpose:  Adds a record to the iInventoryReceive table
        'Accepts:  All fields, including the primary key, InventoryReceiveID
        'Returns:  Nothing

        Try

            Dim strSQL As String

            strSQL = "INSERT INTO [iInventoryReceive] ([InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote]) VALUES (@InventoryReceiveID, @InventoryReceiveDate, @InventoryReceiveUserName, @InventoryItemTrackingID, @InventoryReceiveQuantity, @InventoryReceivePONumber, @InventoryReceiveSupplier, @InventoryReceiveCustomer, @InventoryReceiveNote)"

            ' Enlisted in stTransaction for the same reason as the other transaction overload.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched, leaving the transaction as it is for the caller.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Insert: Error inserting record to table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Overwrites every data column of the row whose key matches, opening and closing its own
    ''' connection; columns the caller does not mean to change must be passed with their current
    ''' values or they are replaced.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        'Purpose:  Updates a record in the iInventoryReceive table
        'Accepts:  The primary key, InventoryReceiveID, and related field values to update
        'Returns:  Nothing

        Dim strSQL As String

        Try

            ' The WHERE clause matches one key, so at most the row with that key is changed.
            strSQL = "UPDATE [iInventoryReceive] SET [InventoryReceiveDate] = @InventoryReceiveDate, [InventoryReceiveUserName] = @InventoryReceiveUserName, [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryReceiveQuantity] = @InventoryReceiveQuantity, [InventoryReceivePONumber] = @InventoryReceivePONumber, [InventoryReceiveSupplier] = @InventoryReceiveSupplier, [InventoryReceiveCustomer] = @InventoryReceiveCustomer, [InventoryReceiveNote] = @InventoryReceiveNote WHERE [InventoryReceiveID] = @InventoryReceiveID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                    scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                    scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                    scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                    scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                    scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                    scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                    ' The number of rows affected is discarded, so a key that matches no row
                    ' changes nothing and raises no error.
                    scCommand.ExecuteNonQuery()

                End Using

                ' Returns the connection to the pool; disposal at End Using covers the exception
                ' path.
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort is not wrapped as an update error.
            Throw

        Catch ex As Exception

            ' Wraps any failure with the method name in front, keeping the original exception as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryReceive.Update: Error updating record in table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Updates only the columns the caller names, on its own connection. Each SqlParameter's name,
    ''' without its leading '@', is taken as the column to set, so the caller controls both which
    ''' columns change and their values and types.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngInventoryReceiveID As Long, ByVal ParamArray aspParams As SqlParameter())

        'Purpose:  Updates a record in the iInventoryReceive table
        'Accepts:  The primary key, InventoryReceiveID, and collection of related SQLParameters for fields to update
        'Returns:  Nothing

        Dim lstColumnAssignments As New Generic.List(Of String)
        Dim strSQL As String

        Try

            'Add the column assignments ("[column] = @parameter") for each parameter
            For Each spParam As SqlParameter In aspParams
                ' Checked before any SQL is built, so a badly named parameter fails without
                ' touching the database. The ApplicationException thrown here is caught by the
                ' Catch below and wrapped again, so the caller sees a message starting with
                ' "clsDbiInventoryReceive.Update: Error updating record..." followed by this text.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For a parameter named "@InventoryReceiveNote" this adds
                    ' "[InventoryReceiveNote] = @InventoryReceiveNote"; TrimStart removes every
                    ' leading '@', not just one.
                    lstColumnAssignments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'Build the SQL
            strSQL = "UPDATE [iInventoryReceive] SET " & String.Join(", ", lstColumnAssignments.ToArray()) & " WHERE [InventoryReceiveID] = @InventoryReceiveID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()

                ' The key parameter is added by this method, so callers pass only the columns to
                ' change.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add the primary key parameter
                    scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID

                    'Add the desired update parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' When no parameters were passed, the joined SET clause is empty, the server
                    ' rejects the statement here, and the error comes back wrapped in the
                    ' ApplicationException below.
                    scCommand.ExecuteNonQuery()

                End Using

                ' Returns the connection to the pool; disposal covers the exception path.
                scConnection.Close()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort is not reported as an update error.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Update: Error updating record in table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Full-row update on a caller-owned open connection, which stays open afterwards; it takes no
    ''' transaction, so it cannot run while one is pending on that connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryReceiveID As Long, ByVal dtInventoryReceiveDate As Date, ByVal strInventoryReceiveUserName As String, ByVal lngInventoryItemTrackingID As Long, ByVal intInventoryReceiveQuantity As Integer, ByVal strInventoryReceivePONumber As String, ByVal strInventoryReceiveSupplier As String, ByVal strInventoryReceiveCustomer As String, ByVal strInventoryReceiveNote As String)

        'Purpose:  Updates a record in the iInventoryReceive table
        'Accepts:  The primary key, InventoryReceiveID, and related field values to update
        'Returns:  Nothing

        Try

            Dim strSQL As String

            strSQL = "UPDATE [iInventoryReceive] SET [InventoryReceiveDate] = @InventoryReceiveDate, [InventoryReceiveUserName] = @InventoryReceiveUserName, [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryReceiveQuantity] = @InventoryReceiveQuantity, [InventoryReceivePONumber] = @InventoryReceivePONumber, [InventoryReceiveSupplier] = @InventoryReceiveSupplier, [InventoryReceiveCustomer] = @InventoryReceiveCustomer, [InventoryReceiveNote] = @InventoryReceiveNote WHERE [InventoryReceiveID] = @InventoryReceiveID"

            ' Not enlisted in any transaction; SqlClient rejects it if the caller has one pending
            ' on this connection.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID
                scCommand.Parameters.Add("@InventoryReceiveDate", SqlDbType.DateTime).Value = dtInventoryReceiveDate
                scCommand.Parameters.Add("@InventoryReceiveUserName", SqlDbType.NVarChar).Value = strInventoryReceiveUserName
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@InventoryReceiveQuantity", SqlDbType.Int).Value = intInventoryReceiveQuantity
                scCommand.Parameters.Add("@InventoryReceivePONumber", SqlDbType.NVarChar).Value = strInventoryReceivePONumber
                scCommand.Parameters.Add("@InventoryReceiveSupplier", SqlDbType.NVarChar).Value = strInventoryReceiveSupplier
                scCommand.Parameters.Add("@InventoryReceiveCustomer", SqlDbType.NVarChar).Value = strInventoryReceiveCustomer
                scCommand.Parameters.Add("@InventoryReceiveNote", SqlDbType.NVarChar).Value = strInventoryReceiveNote

                ' As in the other full update, a key with no matching row changes nothing and no
                ' error is raised.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort is not wrapped.
            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryReceive.Update: Error updating record in table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub


    ''' <summary>
    ''' Column-selective update on a caller-owned open connection. It builds the SET clause from
    ''' parameter names exactly as the self-connecting ParamArray overload does and leaves the
    ''' connection open.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngInventoryReceiveID As Long, ByVal ParamArray aspParams As SqlParameter())

        'Purpose:  Updates a record in the iInventoryReceive table
        'Accepts:  The primary key, InventoryReceiveID, and collection of related SQLParameters for fields to update
        'Returns:  Nothing

        Dim lstColumnAssignments As New Generic.List(Of String)
        Dim strSQL As String

        Try

            'Add the column assignments ("[column] = @parameter") for each parameter
            For Each spParam As SqlParameter In aspParams
                ' All names are checked before the command is created; the exception raised here
                ' is wrapped again by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' For "@InventoryReceiveQuantity" this yields "[InventoryReceiveQuantity] =
                    ' @InventoryReceiveQuantity".
                    lstColumnAssignments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            'Build the SQL
            strSQL = "UPDATE [iInventoryReceive] SET " & String.Join(", ", lstColumnAssignments.ToArray()) & " WHERE [InventoryReceiveID] = @InventoryReceiveID"

            ' The caller's SqlParameter objects are attached to this command. A parameter that
            ' already belongs to another command's collection is rejected by AddRange, so callers
            ' need fresh parameter objects for each call.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Add the primary key parameter
                scCommand.Parameters.Add("@InventoryReceiveID", SqlDbType.BigInt).Value = lngInventoryReceiveID

                'Add the desired update parameters
                scCommand.Parameters.AddRange(aspParams)

                ' An empty parameter list leaves the SET clause empty and the server rejects the
                ' statement here; a key with no matching row updates nothing and raises no error.
                scCommand.ExecuteNonQuery()

            End Using

        Catch ex As ThreadAbortException

            ' Rethrown untouched so an abort keeps its type.
            Throw

        Catch ex As Exception

            ' Wraps any failure, including the missing-'@' check above, with the method name in
            ' front and the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryReceive.Update: Error updating record in table ""iInventoryReceive"": " & ex.Message, ex)

        End Try

    End Sub

End Class
