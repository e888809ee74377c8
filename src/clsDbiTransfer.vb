Option Strict On
Option Explicit On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransfer
#Region " Table Methods "

#Region " Insert "
    ''' <summary>
    ''' Inserts a record into the "iTransfer" table.
    ''' </summary>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    ''' <returns>The auto-generated ID associated with the new record.</returns>
    Friend Shared Function Insert(ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32) As Int64
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([InventoryItemTrackingID], [TransferQty]) VALUES (@InventoryItemTrackingID, @TransferQty)"

        ' Every failure except a thread abort reaches the caller as an ApplicationException that
        ' names this method, with the original error kept as InnerException.
        Try
            ' A new connection is opened and released on each call, so this insert cannot join a
            ' caller's transaction. Use the overloads that take a connection for that.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Define the SqlCommand object
                Using scCmdInsert As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCmdInsert.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                    ' Execute the Insert command
                    scCmdInsert.ExecuteNonQuery()
                End Using

                ' Get the auto-generated Transfer ID
                Using scCmdGetID As New SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity is tracked per session, so it must be read on the same connection
                    ' as the insert. The server returns it as a numeric value, and CType narrows
                    ' that to Int64.
                    Insert = CType(scCmdGetID.ExecuteScalar(), Int64)
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iTransfer" table with the specified key.
    ''' </summary>
    ''' <param name="lngTransferID">The Transfer ID for the new record.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Insert(ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([TransferID], [InventoryItemTrackingID], [TransferQty]) VALUES (@TransferID, @InventoryItemTrackingID, @TransferQty)"

        ' The caller supplies the key, so no ID is read back after the insert.
        Try
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                    ' Execute the Insert command
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    ''' <returns>The auto-generated ID associated with the new record.</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32) As Int64
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([InventoryItemTrackingID], [TransferQty]) VALUES (@InventoryItemTrackingID, @TransferQty)"

        ' The caller owns the connection: it must already be open, and this method neither opens
        ' nor closes it. While a transaction is pending on that connection, these commands fail
        ' because they carry no transaction, so use the transaction overload in that case.
        Try
            ' Define the SqlCommand object
            Using scCmdInsert As New SqlCommand(strSQL, scConnection)
                ' Fill the command parameters
                scCmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCmdInsert.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Insert command
                scCmdInsert.ExecuteNonQuery()
            End Using

            ' Get the auto-generated Transfer ID
            Using scCmdGetID As New SqlCommand("SELECT @@Identity", scConnection)
                ' The ID must be read on the same open connection as the insert, because
                ' @@Identity belongs to that session.
                Insert = CType(scCmdGetID.ExecuteScalar(), Int64)
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iTransfer" table with the specified key.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="lngTransferID">The Transfer ID for the new record.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
     ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([TransferID], [InventoryItemTrackingID], [TransferQty]) VALUES (@TransferID, @InventoryItemTrackingID, @TransferQty)"

        ' The connection must already be open and is left open. It must not have a pending
        ' transaction, because this command carries none.
        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Insert command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use in the transaction.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    ''' <returns>The auto-generated ID associated with the new record.</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32) As Int64
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([InventoryItemTrackingID], [TransferQty]) VALUES (@InventoryItemTrackingID, @TransferQty)"

        ' Both commands are enlisted in the caller's transaction. The insert therefore commits or
        ' rolls back with it, and the ID read sees the uncommitted row in the same session.
        Try
            ' Define the SqlCommand object
            Using scCmdInsert As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Fill the command parameters
                scCmdInsert.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCmdInsert.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Insert command
                scCmdInsert.ExecuteNonQuery()
            End Using
            ' Get the auto-generated Transfer ID
            Using scCmdGetID As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The ID is returned before the caller commits. If the transaction is later rolled
                ' back, this value refers to no row.
                Insert = CType(scCmdGetID.ExecuteScalar(), Int64)
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iTransfer" table with the specified key.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use in the transaction.</param>
    ''' <param name="lngTransferID">The Transfer ID for the new record.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "INSERT INTO [iTransfer] ([TransferID], [InventoryItemTrackingID], [TransferQty]) VALUES (@TransferID, @InventoryItemTrackingID, @TransferQty)"

        ' The insert is enlisted in the caller's transaction and is undone if that transaction
        ' rolls back.
        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Insert command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Insert: " & _
             "Error inserting record to table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region " Update "
    ''' <summary>
    ''' Updates a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Update(ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "UPDATE [iTransfer] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TransferQty] = @TransferQty WHERE [TransferID] = @TransferID"

        ' Both columns are always overwritten. The affected-row count is ignored, so a TransferID
        ' with no matching row raises no error.
        Try
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                    scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                    scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                    ' Execute the Update command
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="aspParams">An array of SqlParameter objects to process.</param>
    Friend Shared Sub Update(ByVal lngTransferID As Int64, ByVal ParamArray aspParams As SqlParameter())
        ' Build the parameterised SQL query
        Dim listSQL As New List(Of String)
        ' Each parameter's name without the '@' is used as the column name. For example
        ' "@TransferQty" gives "[TransferQty] = @TransferQty", so every name must match a column
        ' of iTransfer.
        For Each spParam As SqlParameter In aspParams
            ' Ensure parameter begins with a '@' symbol
            If Not spParam.ParameterName.StartsWith("@") Then
                ' This check runs before the Try, so the exception reaches the caller as raised
                ' here rather than wrapped with the method name.
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
                listSQL.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
        Next

        ' With no parameters the SET list is empty and the server rejects the statement. That
        ' error comes back wrapped in ApplicationException.
        Dim strSQL As String = "UPDATE [iTransfer] SET " & String.Join(", ", listSQL.ToArray) & _
         " WHERE [TransferID] = @TransferID"

        Try
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                    ' aspParams must not contain "@TransferID", because that name is already added
                    ' for the WHERE clause. A SqlParameter can belong to only one command's
                    ' collection, so the same objects cannot be passed to a second call.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Execute the Update command
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
     ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "UPDATE [iTransfer] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TransferQty] = @TransferQty WHERE [TransferID] = @TransferID"

        ' The connection must already be open and is left open. A missing TransferID updates
        ' nothing and raises no error.
        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Update command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="aspParams">An array of SqlParameter objects to process.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
     ByVal lngTransferID As Int64, ByVal ParamArray aspParams As SqlParameter())
        ' Build the parameterised SQL query
        Dim listSQL As New List(Of String)
        ' Each parameter name without the '@' becomes the column to set. For example
        ' "@TransferQty" gives "[TransferQty] = @TransferQty".
        For Each spParam As SqlParameter In aspParams
            ' Ensure parameter begins with a '@' symbol
            If Not spParam.ParameterName.StartsWith("@") Then
                ' This is thrown outside the Try, so it is not wrapped with the method name.
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
                listSQL.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
        Next

        ' An empty parameter list leaves SET with nothing to assign, and the server rejects the
        ' statement.
        Dim strSQL As String = "UPDATE [iTransfer] SET " & String.Join(", ", listSQL.ToArray) & _
         " WHERE [TransferID] = @TransferID"

        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                ' The same SqlParameter objects cannot be reused in another call once they are
                ' added here, and "@TransferID" must not appear among them.
                scCommand.Parameters.AddRange(aspParams)

                ' Execute the Update command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use in the transaction.</param>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="lngInventoryItemTrackingID">A Int64 value containing the Inventory Item Tracking ID.</param>
    ''' <param name="intTransferQty">A Int32 value containing the Transfer Qty.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngTransferID As Int64, _
     ByVal lngInventoryItemTrackingID As Int64, _
     ByVal intTransferQty As Int32)
        ' Build the parameterised SQL query
        Dim strSQL As String = "UPDATE [iTransfer] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TransferQty] = @TransferQty WHERE [TransferID] = @TransferID"

        ' The update is enlisted in the caller's transaction. The connection must be the one that
        ' transaction belongs to.
        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
                scCommand.Parameters.Add("@TransferQty", SqlDbType.Int).Value = intTransferQty

                ' Execute the Update command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Update a record in the "iTransfer" table.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection object to use to access the database.</param>
    ''' <param name="stTransaction">The SqlTransaction object to use in the transaction.</param>
    ''' <param name="lngTransferID">The Transfer ID of the record to be updated.</param>
    ''' <param name="aspParams">An array of SqlParameter objects to process.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal lngTransferID As Int64, ByVal ParamArray aspParams As SqlParameter())
        ' Build the parameterised SQL query
        Dim listSQL As New List(Of String)
        ' Each parameter name without the '@' becomes the column to set. For example
        ' "@TransferQty" gives "[TransferQty] = @TransferQty".
        For Each spParam As SqlParameter In aspParams
            ' Ensure parameter begins with a '@' symbol
            If Not spParam.ParameterName.StartsWith("@") Then
                ' This is thrown outside the Try, so it is not wrapped with the method name.
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            Else
                listSQL.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            End If
        Next

        ' An empty parameter list leaves SET with nothing to assign, and the server rejects the
        ' statement inside the caller's transaction.
        Dim strSQL As String = "UPDATE [iTransfer] SET " & String.Join(", ", listSQL.ToArray) & _
         " WHERE [TransferID] = @TransferID"

        Try
            ' Create the SqlCommand object
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Fill the command parameters
                scCommand.Parameters.Add("@TransferID", SqlDbType.BigInt).Value = lngTransferID
                ' "@TransferID" must not appear in aspParams. Added parameters stay tied to this
                ' command's collection and cannot be passed to another call.
                scCommand.Parameters.AddRange(aspParams)

                ' Execute the Update command
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.Update: " & _
             "Error updating record in table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Sub
#End Region

#Region " GetDataRow "
    ''' <summary>
    ''' Retrieves a data row from the "iTransfer" table.
    ''' </summary>
    ''' <returns>A clsDriTransfer object (derived from a DataRow) containing the data retrieved, or Nothing if no data was retrieved.</returns>
    Friend Shared Function GetDataRow() As clsDriTransfer
        ' Define the return value as Nothing
        GetDataRow = Nothing

        ' Build the parameterised SQL query
        Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

        Try
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Create and fill the DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        ' The CType below succeeds only if clsDtiTransfer creates its rows as
                        ' clsDriTransfer.
                        Using dtTransfer As New clsDtiTransfer
                            sdaAdapter.Fill(dtTransfer)

                            ' There is no WHERE or ORDER BY, so the result is whichever row the
                            ' server returns first. An empty table gives Nothing.
                            If dtTransfer.Rows.Count > 0 Then
                                ' Create the clsDriTransfer object to return
                                GetDataRow = CType(dtTransfer.Rows(0), clsDriTransfer)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: " & _
             "Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves a data row (or rows) from the "iTransfer" table.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameter objects to process.</param>
    ''' <returns>A clsDriTransfer object (derived from a DataRow) containing the data retrieved, or Nothing if no data was retrieved.</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriTransfer
        ' Define the return value as Nothing
        GetDataRow = Nothing

        ' Build the parameterised SQL query
        Dim listSQL As New List(Of String)
        Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

        Try
            ' Unlike Update, the name check runs inside the Try, so a bad name comes back wrapped
            ' with the method name.
            For Each spParam As SqlParameter In aspParams
                ' Ensure parameter begins with a '@' symbol
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Trim removes '@' from both ends of the name. For example "@TransferQty"
                    ' gives "[TransferQty] = @TransferQty".
                    listSQL.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters no WHERE clause is added, and the first row of the whole table is
            ' returned.
            If listSQL.Count > 0 Then
                ' Conditions are joined with AND, so a row must match every parameter.
                strSQL &= " WHERE " & Join(listSQL.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create and fill the DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTransfer As New clsDtiTransfer
                            sdaAdapter.Fill(dtTransfer)

                            ' Only the first row is returned even when several match. With no
                            ' ORDER BY, which one comes first is up to the server.
                            If dtTransfer.Rows.Count > 0 Then
                                ' Create the clsDriTransfer object to return
                                GetDataRow = CType(dtTransfer.Rows(0), clsDriTransfer)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: " & _
             "Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves a data row (or rows) from the "iTransfer" table.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameter objects to process.</param>
    ''' <returns>A clsDriTransfer object (derived from a DataRow) containing the data retrieved, or Nothing if no data was retrieved.</returns>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriTransfer
        ' Define the return value as Nothing
        GetDataRowLike = Nothing

        ' Build the parameterised SQL query
        Dim listSQL As New List(Of String)
        Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], [TransferQty] FROM [iTransfer]"

        Try
            For Each spParam As SqlParameter In aspParams
                ' Ensure parameter begins with a '@' symbol
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' String values are compared with LIKE, so the caller puts any wildcards in
                    ' the value. For example, Value "A%" on "@Col" gives "[Col] LIKE @Col".
                    ' Without '%' this acts as an equality test, except that '_' and '[' still act
                    ' as wildcards.
                    If TypeOf spParam.Value Is String Then
                        listSQL.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        ' Non-string values, including DBNull, are compared with "=".
                        listSQL.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            ' With no parameters the whole table is searched, and the first row returned is
            ' returned.
            If listSQL.Count > 0 Then
                ' Conditions are joined with AND, so a row must satisfy every LIKE or equality
                ' test.
                strSQL &= " WHERE " & Join(listSQL.ToArray, " AND ")
            End If

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Open the connection
                scConnection.Open()

                ' Create the SqlCommand object
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Fill the command parameters
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create and fill the DataTable
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        Using dtTransfer As New clsDtiTransfer
                            sdaAdapter.Fill(dtTransfer)

                            ' Only the first match is returned. With no ORDER BY, which row that
                            ' is is up to the server.
                            If dtTransfer.Rows.Count > 0 Then
                                ' Create the clsDriTransfer object to return
                                GetDataRowLike = CType(dtTransfer.Rows(0), clsDriTransfer)
                            End If
                        End Using
                    End Using
                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataRow: " & _
             "Error retrieving data from table ""iTransfer"": " & ex.Message, ex)
        End Try
    End Function
#End Region

#End Region
End Class
