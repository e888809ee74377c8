' Writes rows of the iGoodsReceived table with parameterised INSERT and UPDATE statements. Each
' operation comes in three connection modes: one opens and disposes its own connection from
' ApplicationVariables.gConnectionString, one runs on a connection the caller has already opened,
' and one also enlists its commands in the caller's SqlTransaction. The Insert functions leave the
' key to the database and read it back with SELECT @@Identity on the same connection, while the
' Insert subs write a key the caller supplies. Update either rewrites every column or only the
' columns named by caller-built SqlParameters. Failures other than a thread abort reach the caller
' as an ApplicationException that carries the method name and the original exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiGoodsReceived
#Region " Insert "

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Function Insert( _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long) As Long

        ' Inserts one row on a connection of its own and returns the key the database generated.
        ' Its statements run outside any caller transaction, so work that must succeed or fail
        ' together should use the connection or transaction overloads below.
        Dim strSQL As String
        ' primary key not specified, and is database generated (identity), so do not insert the primary key.
        strSQL = "INSERT INTO [iGoodsReceived] ([PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        ' Any failure in this block reaches the handlers below, such as a failed Open or a
        ' constraint violation from the INSERT. The Using blocks dispose the command and the
        ' connection on the way out, even when Close is skipped.
        Try
            'Open database connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Insert data
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Apply parameters
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    ' SqlDbType.DateTime has a narrower range than the .NET Date and stores time
                    ' less finely, so an unset Date (Date.MinValue) is rejected when the command
                    ' runs, and stored times may be rounded slightly.
                    scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                    ' No size is given, so the provider sizes the NVarChar parameter from the
                    ' string. If the note is Nothing the parameter has no value, and the statement
                    ' fails as an unsupplied parameter instead of storing NULL.
                    scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                    scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using

                'Retrieve the primary key value that was created by the database (identity)
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity is read with a second command on the same, still-open connection,
                    ' because the value belongs to that connection's session. The scalar arrives
                    ' as a Decimal and CType narrows it to Long, for example 1042D becomes 1042.
                    ' If the session has produced no identity value, the scalar is DBNull and the
                    ' conversion throws, which the handler below wraps.
                    Insert = CType(scCommand.ExecuteScalar, Long)
                End Using

                'Close database connection
                scConnection.Close()
            End Using   'using newconnection

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Insert( _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Writes a row whose key the caller chooses, so nothing is returned. A key that already
        ' exists, or a key column that only accepts generated values, makes the INSERT fail with a
        ' SqlException, which is rethrown wrapped.
        Dim strSQL As String
        ' primary key specified, and is not database generated (not identity)
        strSQL = "INSERT INTO [iGoodsReceived] ([GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@GoodsReceivedID, @PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        ' The ThreadAbortException handler comes first so that an abort is rethrown as itself and
        ' is not wrapped by the general handler. Every method here uses the same order.
        Try
            'Open database connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Insert data
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Apply parameters
                    scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                    ' The key is bound as BigInt like the other IDs, matching the Long argument,
                    ' so values beyond Integer range pass unchanged.
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                    scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                    scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using

                'Close database connection
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long) As Long

        ' Key-returning insert on a caller-owned connection. The method neither opens nor closes
        ' the connection, so it must already be open and the caller disposes it. If a local
        ' transaction is pending on that connection, use the transaction overload instead, because
        ' ADO.NET refuses to run a command whose Transaction is not set on such a connection.
        Dim strSQL As String
        ' primary key not specified, and is database generated (identity), so do not insert the primary key.
        strSQL = "INSERT INTO [iGoodsReceived] ([PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        ' No Using wraps the connection here, because it belongs to the caller. On an exception it
        ' stays open for the caller to clean up.
        Try
            'Insert data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Apply parameters
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

            'Retrieve the primary key value that was created by the database (identity)
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                ' Reads the key produced by the INSERT that just ran on the caller's connection,
                ' and converts the Decimal scalar to Long as in the self-contained overload.
                Insert = CType(scCommand.ExecuteScalar, Long)
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Caller-keyed insert on an already-open caller connection. Nothing is returned, and the
        ' connection is still open afterwards.
        Dim strSQL As String
        ' primary key specified, and is not database generated (not identity)
        strSQL = "INSERT INTO [iGoodsReceived] ([GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@GoodsReceivedID, @PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        ' A failure leaves the connection open and anything else pending on it untouched. The
        ' caller decides what to do next after catching the ApplicationException.
        Try
            'Insert data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Apply parameters
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Function Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long) As Long

        ' Key-returning insert inside the caller's transaction. Both commands are built with
        ' stTransaction, which must have been started on scConnection. The row and its key become
        ' permanent only when the caller commits; after a rollback the returned key refers to no
        ' row.
        Dim strSQL As String
        ' primary key not specified, and is database generated (identity), so do not insert the primary key.
        strSQL = "INSERT INTO [iGoodsReceived] ([PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        ' Errors are wrapped here, but the transaction is neither committed nor rolled back; that
        ' stays with the caller.
        Try
            'Insert data
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Apply parameters
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

            'Retrieve the primary key value that was created by the database (identity)
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The @@Identity command must carry the same transaction, or ADO.NET refuses to
                ' run it on a connection with a pending transaction.
                Insert = CType(scCommand.ExecuteScalar, Long)
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates a new entry to table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Insert( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Caller-keyed insert inside the caller's transaction. Like the other transaction
        ' overloads, it never commits or rolls back.
        Dim strSQL As String
        ' primary key specified, and is not database generated (not identity)
        strSQL = "INSERT INTO [iGoodsReceived] ([GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID]) " & _
         "VALUES (@GoodsReceivedID, @PurchaseOrderID, @GoodsReceivedDateTime, @GoodsReceivedNote, @GoodsReceivedQty, @ItemID, @iEmployeeContactContactID)"

        Try
            'Insert data
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Apply parameters
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Insert: Error inserting record to table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region " Update "

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Rewrites every non-key column of the row with the given GoodsReceivedID, on a connection
        ' of its own. All six columns are always written, so callers must pass the current values
        ' of fields they do not mean to change; the ParamArray overload writes only chosen
        ' columns.
        Dim strSQL As String
        strSQL = "UPDATE [iGoodsReceived] SET " & _
         "[PurchaseOrderID] = @PurchaseOrderID, " & _
         "[GoodsReceivedDateTime] = @GoodsReceivedDateTime, " & _
         "[GoodsReceivedNote] = @GoodsReceivedNote, " & _
         "[GoodsReceivedQty] = @GoodsReceivedQty, " & _
         "[ItemID] = @ItemID, " & _
         "[iEmployeeContactContactID] = @iEmployeeContactContactID " & _
         "WHERE [GoodsReceivedID] = @GoodsReceivedID"

        ' An ID that matches no row is not an error. ExecuteNonQuery reports zero rows affected,
        ' that count is discarded, and the method returns normally.
        Try
            'Open database connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Update data
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Apply parameters
                    scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                    scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                    scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                    ' As in Insert, a Nothing note leaves this parameter unsupplied and the
                    ' statement fails, so this overload cannot set the column to NULL. The
                    ' ParamArray overload can, with a parameter whose value is DBNull.Value.
                    scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                    scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                    'Execute query
                    scCommand.ExecuteNonQuery()
                End Using

                'Close database connection
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal lngGoodsReceivedID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

        ' Partial update: each supplied SqlParameter names both a column and its value. For
        ' example, a parameter named @GoodsReceivedQty with value 12 becomes the SET item
        ' [GoodsReceivedQty] = @GoodsReceivedQty. Parameter names are copied into the SQL text
        ' between brackets, so they must be exact column names of iGoodsReceived.
        Dim listFields As New List(Of String)
        Dim strSQL As String

        Try
            ' Builds one SET item per parameter, in the order given. With @GoodsReceivedQty and
            ' @GoodsReceivedNote the list joins to [GoodsReceivedQty] = @GoodsReceivedQty,
            ' [GoodsReceivedNote] = @GoodsReceivedNote.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This throw is inside the Try, so the caller receives it wrapped by the
                    ' general handler, with this message appended to the Update error text.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes every leading @, so the bracketed column name never contains
                ' one, while the right-hand side keeps the full parameter name.
                listFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' If no parameters are passed, the SET list is empty and the statement is not valid
            ' SQL. The call then fails at execution and comes back as an ApplicationException.
            strSQL = "UPDATE [iGoodsReceived] SET " & String.Join(", ", listFields.ToArray) & " WHERE [GoodsReceivedID] = @GoodsReceivedID"

            'Open database connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The SQL text is complete before the connection opens, so a bad parameter name
                ' fails without contacting the database.
                scConnection.Open()

                'Update data
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    'Opening keyfield
                    scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                    'Other fields for updating
                    scCommand.Parameters.AddRange(aspParams)
                    ' @GoodsReceivedID is added by the method, so callers pass only the columns to
                    ' change. The caller's parameters keep the SqlDbType, size and value they were
                    ' built with. As in the full update, zero rows affected is not reported.
                    scCommand.ExecuteNonQuery()
                End Using

                'Close database connection
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Full-row update on a caller-owned connection, which must already be open and is left
        ' open afterwards.
        Dim strSQL As String
        strSQL = "UPDATE [iGoodsReceived] SET " & _
         "[PurchaseOrderID] = @PurchaseOrderID, " & _
         "[GoodsReceivedDateTime] = @GoodsReceivedDateTime, " & _
         "[GoodsReceivedNote] = @GoodsReceivedNote, " & _
         "[GoodsReceivedQty] = @GoodsReceivedQty, " & _
         "[ItemID] = @ItemID, " & _
         "[iEmployeeContactContactID] = @iEmployeeContactContactID " & _
         "WHERE [GoodsReceivedID] = @GoodsReceivedID"

        ' A pending local transaction on scConnection makes this command fail, because no
        ' transaction is attached; the transaction overload covers that case.
        Try
            'Update data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Apply parameters
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

        ' Partial update on a caller-owned connection. It builds the SET list from parameter names
        ' exactly as the self-contained ParamArray overload does.
        Dim listFields As New List(Of String)
        Dim strSQL As String

        Try
            ' The name check runs before any command is created, so a bad name fails without
            ' sending anything over the connection.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Example: a single parameter @ItemID yields UPDATE [iGoodsReceived] SET [ItemID] =
            ' @ItemID WHERE [GoodsReceivedID] = @GoodsReceivedID.
            strSQL = "UPDATE [iGoodsReceived] SET " & String.Join(", ", listFields.ToArray) & " WHERE [GoodsReceivedID] = @GoodsReceivedID"

            'Update data
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Opening keyfield
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                'Other fields for updating
                scCommand.Parameters.AddRange(aspParams)
                ' The caller's connection must already be open; the row count is discarded, so a
                ' missing ID goes unnoticed.
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal lngPurchaseOrderID As Long, _
    ByVal dtGoodsReceivedDateTime As Date, _
    ByVal strGoodsReceivedNote As String, _
    ByVal intGoodsReceivedQty As Integer, _
    ByVal lngItemID As Long, _
    ByVal lngiEmployeeContactContactID As Long)

        ' Full-row update inside the caller's transaction. The change becomes permanent only when
        ' the caller commits, and a rollback undoes it.
        Dim strSQL As String
        strSQL = "UPDATE [iGoodsReceived] SET " & _
         "[PurchaseOrderID] = @PurchaseOrderID, " & _
         "[GoodsReceivedDateTime] = @GoodsReceivedDateTime, " & _
         "[GoodsReceivedNote] = @GoodsReceivedNote, " & _
         "[GoodsReceivedQty] = @GoodsReceivedQty, " & _
         "[ItemID] = @ItemID, " & _
         "[iEmployeeContactContactID] = @iEmployeeContactContactID " & _
         "WHERE [GoodsReceivedID] = @GoodsReceivedID"

        ' stTransaction must have been started on scConnection; ADO.NET rejects a command whose
        ' transaction belongs to another connection.
        Try
            'Update data
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Apply parameters
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                scCommand.Parameters.Add("@PurchaseOrderID", SqlDbType.BigInt).Value = lngPurchaseOrderID
                scCommand.Parameters.Add("@GoodsReceivedDateTime", SqlDbType.DateTime).Value = dtGoodsReceivedDateTime
                scCommand.Parameters.Add("@GoodsReceivedNote", SqlDbType.NVarChar).Value = strGoodsReceivedNote
                scCommand.Parameters.Add("@GoodsReceivedQty", SqlDbType.Int).Value = intGoodsReceivedQty
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID

                'Execute query
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in table "iGoodsReceived"
    ''' </summary>
    Friend Shared Sub Update( _
    ByVal scConnection As SqlConnection, _
    ByVal stTransaction As SqlTransaction, _
    ByVal lngGoodsReceivedID As Long, _
    ByVal ParamArray aspParams() As SqlParameter)

        ' Partial update inside the caller's transaction. Several such calls, together with the
        ' transactional inserts, can be grouped so that they commit or roll back as one unit.
        Dim listFields As New List(Of String)
        Dim strSQL As String

        Try
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Wrapped by the handler below like any other failure. The transaction is left
                    ' open for the caller to roll back.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The statement text depends only on the parameter names, so the same set of names
            ' always produces the same SQL regardless of their values.
            strSQL = "UPDATE [iGoodsReceived] SET " & String.Join(", ", listFields.ToArray) & " WHERE [GoodsReceivedID] = @GoodsReceivedID"

            'Update data
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                'Opening keyfield
                scCommand.Parameters.Add("@GoodsReceivedID", SqlDbType.BigInt).Value = lngGoodsReceivedID
                'Other fields for updating
                scCommand.Parameters.AddRange(aspParams)
                ' Runs under stTransaction; zero affected rows is not reported, and nothing is
                ' committed here.
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            'Transfer thread interupted error
            Throw
        Catch ex As Exception
            'All other errors
            Throw New ApplicationException("clsDbiGoodsReceived.Update: Error updating record in table ""iGoodsReceived"": " & ex.Message, ex)
        End Try
    End Sub

#End Region


End Class
