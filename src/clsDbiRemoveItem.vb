' Inserts one row into the iRemoveItem table through five Insert overloads that differ in who
' supplies the RemoveItemID key and who owns the connection and transaction. The first two open
' and close their own connection from ApplicationVariables.gConnectionString, the next two run on
' a connection the caller already opened, and the last also enlists the command in the caller's
' SqlTransaction. The Function overloads create the key with Guid.NewGuid and hand it back after
' the insert succeeds, while the Sub overloads store the Guid the caller passes. In every overload
' a Nothing string or a Nullable with no value is sent as DBNull, and any failure other than a
' thread abort reaches the caller as an ApplicationException wrapping the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRemoveItem

#Region " Insert (multiple) "

    ''' <summary>
    ''' Self-contained insert that generates its own key and manages its own connection, so it suits
    ''' a caller holding no connection or transaction; the returned Guid is the only way to find the
    ''' new row again.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal dtRemoveItemDate As Nullable(Of Date), _
            ByVal decInventoryID As Nullable(Of Decimal), _
            ByVal intRemoveItemQuantity As Nullable(Of Integer), _
            ByVal strRemoveItemPallet As String, _
            ByVal strRemoveItemLot As String, _
            ByVal strRemoveItemSerial As String, _
            ByVal strRemoveItemMachine As String, _
            ByVal blnRemoveItemIsActive As Nullable(Of Boolean), _
            ByVal strRemoveItemGrouping As String, _
            ByVal strRemoveItemCustomer As String _
    ) As Guid

        Try

            ' The column list and the VALUES list are matched by position, so a column added to
            ' one must be added at the same place in the other; the parameters below are bound by
            ' name and may be added in any order.
            Dim strQuery As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"
            ' The key is made on the client before the INSERT runs, so no extra query is needed to
            ' learn it afterwards, and it can be returned directly once ExecuteNonQuery succeeds.
            Dim guidRemoveItemID As Guid = Guid.NewGuid

            ' The Using block disposes the connection even when Open or ExecuteNonQuery throws, so
            ' a failed insert still releases the connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The key parameter needs no null check because a Guid is a value type and
                    ' always carries a value.
                    scCommand.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
                    ' A Nullable with no value is turned into DBNull because a SqlParameter whose
                    ' Value is Nothing counts as not supplied, and the parameterized query would
                    ' then fail instead of storing NULL; a Date with a value is written as
                    ' DateTime.
                    If Not dtRemoveItemDate.HasValue Then scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
                    If Not decInventoryID.HasValue Then scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value Else scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    ' Quantity is passed through unchanged: a value of 0 or a negative number is
                    ' inserted as given, and only a Nullable with no value becomes NULL.
                    If Not intRemoveItemQuantity.HasValue Then scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
                    ' Only Nothing is mapped to NULL for the text columns; an empty string is not
                    ' Nothing, so it is stored as an empty value rather than NULL.
                    If strRemoveItemPallet Is Nothing Then scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
                    If strRemoveItemLot Is Nothing Then scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
                    If strRemoveItemSerial Is Nothing Then scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
                    If strRemoveItemMachine Is Nothing Then scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
                    ' The Bit parameter stores True as 1 and False as 0, and a Nullable(Of
                    ' Boolean) with no value as NULL, giving the column three possible states.
                    If Not blnRemoveItemIsActive.HasValue Then scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
                    If strRemoveItemGrouping Is Nothing Then scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
                    If strRemoveItemCustomer Is Nothing Then scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
                    ' The affected-row count returned here is ignored; any database error, such as
                    ' a constraint violation or a value that does not fit its column, surfaces as
                    ' an exception and is wrapped by the handler below.
                    scCommand.ExecuteNonQuery()
                End Using   ' scCommand As New SqlCommand(strQuery, scConnection)

                ' Disposing the connection at End Using would also close it, so the connection is
                ' released even when an exception skips this line.
                scConnection.Close()
            End Using   ' scConnection As New SqlConnection(gConnectionString)

            ' The Guid is returned only after the insert has completed; on failure the caller gets
            ' an ApplicationException and no key.
            Return guidRemoveItemID

        Catch exThreadEx As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so the generic handler below does not
            ' wrap it and a thread being aborted is not reported as a database error.
            Throw
        Catch ex As Exception
            ' Wraps the failure with a prefix naming the method and table, for example
            ' "clsDbiRemoveItem.Insert: Error inserting record to table "iRemoveItem": " followed
            ' by the original message, and keeps the original exception as InnerException, so
            ' callers catch ApplicationException rather than SqlException.
            Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Same self-contained insert, but the caller supplies RemoveItemID, so the caller must make
    ''' sure the Guid is not already used and keep it if the row is needed later; nothing is
    ''' returned.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal guidRemoveItemID As Guid, _
            ByVal dtRemoveItemDate As Nullable(Of Date), _
            ByVal decInventoryID As Nullable(Of Decimal), _
            ByVal intRemoveItemQuantity As Nullable(Of Integer), _
            ByVal strRemoveItemPallet As String, _
            ByVal strRemoveItemLot As String, _
            ByVal strRemoveItemSerial As String, _
            ByVal strRemoveItemMachine As String, _
            ByVal blnRemoveItemIsActive As Nullable(Of Boolean), _
            ByVal strRemoveItemGrouping As String, _
            ByVal strRemoveItemCustomer As String _
    )

        Try

            ' Same statement text as the other overloads; a column change has to be made in all
            ' five copies.
            Dim strQuery As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"

            ' Opens a private connection for this single insert, so the insert cannot join any
            ' transaction the caller may have open on another connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The caller's Guid is written as given, without checking for Guid.Empty or an
                    ' existing row.
                    scCommand.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
                    If Not dtRemoveItemDate.HasValue Then scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
                    If Not decInventoryID.HasValue Then scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value Else scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    If Not intRemoveItemQuantity.HasValue Then scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
                    If strRemoveItemPallet Is Nothing Then scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
                    If strRemoveItemLot Is Nothing Then scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
                    If strRemoveItemSerial Is Nothing Then scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
                    If strRemoveItemMachine Is Nothing Then scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
                    If Not blnRemoveItemIsActive.HasValue Then scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
                    If strRemoveItemGrouping Is Nothing Then scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
                    If strRemoveItemCustomer Is Nothing Then scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
                    ' Any error raised by the database, including a rejected key, reaches the
                    ' caller only as the ApplicationException built below.
                    scCommand.ExecuteNonQuery()
                End Using   ' scCommand As New SqlCommand(strQuery, scConnection)

                ' Closing here returns the connection before End Using; the Using block still
                ' closes it when an exception skips this line.
                scConnection.Close()
            End Using   ' scConnection As New SqlConnection(gConnectionString)

        Catch exThreadEx As System.Threading.ThreadAbortException
            ' Kept separate from the generic handler so a thread abort is not disguised as an
            ' insert error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on a connection the caller owns: it must already be open, since this overload neither
    ''' opens nor closes it, and a closed connection makes ExecuteNonQuery throw, which is wrapped
    ''' like any other error. If that connection has a pending local transaction this overload
    ''' cannot be used, because SqlClient rejects a command that has no transaction assigned; the
    ''' transaction overload below covers that case.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal dtRemoveItemDate As Nullable(Of Date), _
            ByVal decInventoryID As Nullable(Of Decimal), _
            ByVal intRemoveItemQuantity As Nullable(Of Integer), _
            ByVal strRemoveItemPallet As String, _
            ByVal strRemoveItemLot As String, _
            ByVal strRemoveItemSerial As String, _
            ByVal strRemoveItemMachine As String, _
            ByVal blnRemoveItemIsActive As Nullable(Of Boolean), _
            ByVal strRemoveItemGrouping As String, _
            ByVal strRemoveItemCustomer As String _
    ) As Guid

        Try

            Dim strQuery As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"
            ' As in the first overload, the key is generated locally so the caller can link other
            ' rows to it without reading it back.
            Dim guidRemoveItemID As Guid = Guid.NewGuid

            ' Only the command is disposed here; the caller's connection stays open after the
            ' insert, so several inserts can share it.
            Using scCommand As New SqlCommand(strQuery, scConnection)
                scCommand.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
                If Not dtRemoveItemDate.HasValue Then scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
                If Not decInventoryID.HasValue Then scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value Else scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                If Not intRemoveItemQuantity.HasValue Then scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
                If strRemoveItemPallet Is Nothing Then scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
                If strRemoveItemLot Is Nothing Then scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
                If strRemoveItemSerial Is Nothing Then scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
                If strRemoveItemMachine Is Nothing Then scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
                If Not blnRemoveItemIsActive.HasValue Then scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
                If strRemoveItemGrouping Is Nothing Then scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
                If strRemoveItemCustomer Is Nothing Then scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
                ' The insert is committed at once unless the caller's connection is under a
                ' transaction started outside SqlClient's local transaction API.
                scCommand.ExecuteNonQuery()
            End Using   ' scCommand As New SqlCommand(strQuery, scConnection)

            ' Returned after a successful execute; the caller's connection is left in the same
            ' open state it arrived in.
            Return guidRemoveItemID

        Catch exThreadEx As System.Threading.ThreadAbortException
            ' Rethrown as is so aborting a thread in the middle of a batch of inserts on a shared
            ' connection is not reported as a failed insert.
            Throw
        Catch ex As Exception
            ' The caller's connection is not closed or reset on failure; the caller must decide
            ' whether to keep using it.
            Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Combines a caller-owned open connection with a caller-supplied key, for callers that already
    ''' generated the Guid, for example to reference it in related rows before this insert runs.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal guidRemoveItemID As Guid, _
            ByVal dtRemoveItemDate As Nullable(Of Date), _
            ByVal decInventoryID As Nullable(Of Decimal), _
            ByVal intRemoveItemQuantity As Nullable(Of Integer), _
            ByVal strRemoveItemPallet As String, _
            ByVal strRemoveItemLot As String, _
            ByVal strRemoveItemSerial As String, _
            ByVal strRemoveItemMachine As String, _
            ByVal blnRemoveItemIsActive As Nullable(Of Boolean), _
            ByVal strRemoveItemGrouping As String, _
            ByVal strRemoveItemCustomer As String _
    )

        Try

            Dim strQuery As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"

            ' No transaction is set on the command, so this overload shares the restriction of the
            ' previous one: the connection must not have a pending local transaction.
            Using scCommand As New SqlCommand(strQuery, scConnection)
                ' The supplied Guid becomes the row key exactly as passed in.
                scCommand.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
                If Not dtRemoveItemDate.HasValue Then scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
                If Not decInventoryID.HasValue Then scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value Else scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                If Not intRemoveItemQuantity.HasValue Then scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
                If strRemoveItemPallet Is Nothing Then scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
                If strRemoveItemLot Is Nothing Then scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
                If strRemoveItemSerial Is Nothing Then scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
                If strRemoveItemMachine Is Nothing Then scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
                If Not blnRemoveItemIsActive.HasValue Then scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
                If strRemoveItemGrouping Is Nothing Then scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
                If strRemoveItemCustomer Is Nothing Then scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
                ' A failure here leaves the connection open and in the caller's hands; the
                ' exception is wrapped below.
                scCommand.ExecuteNonQuery()
            End Using   ' scCommand As New SqlCommand(strQuery, scConnection)

        Catch exThreadEx As System.Threading.ThreadAbortException
            ' Thread aborts bypass the wrapping so they propagate with their usual handling.
            Throw
        Catch ex As Exception
            ' Same wrapping as the other overloads, so all five report failures with the same
            ' message prefix and an InnerException.
            Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Transactional variant: the insert becomes permanent only when the caller commits
    ''' stTransaction, and a rollback removes it, so the returned Guid then points to no row. The
    ''' transaction must have been started on the same scConnection, and the connection stays open
    ''' and owned by the caller.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal dtRemoveItemDate As Nullable(Of Date), _
            ByVal decInventoryID As Nullable(Of Decimal), _
            ByVal intRemoveItemQuantity As Nullable(Of Integer), _
            ByVal strRemoveItemPallet As String, _
            ByVal strRemoveItemLot As String, _
            ByVal strRemoveItemSerial As String, _
            ByVal strRemoveItemMachine As String, _
            ByVal blnRemoveItemIsActive As Nullable(Of Boolean), _
            ByVal strRemoveItemGrouping As String, _
            ByVal strRemoveItemCustomer As String _
    ) As Guid

        Try

            Dim strQuery As String = "INSERT INTO [iRemoveItem] ([RemoveItemID], [RemoveItemDate], [InventoryID], [RemoveItemQuantity], [RemoveItemPallet], [RemoveItemLot], [RemoveItemSerial], [RemoveItemMachine], [RemoveItemIsActive], [RemoveItemGrouping], [RemoveItemCustomer]) VALUES (@RemoveItemID, @RemoveItemDate, @InventoryID, @RemoveItemQuantity, @RemoveItemPallet, @RemoveItemLot, @RemoveItemSerial, @RemoveItemMachine, @RemoveItemIsActive, @RemoveItemGrouping, @RemoveItemCustomer)"
            ' The key is created before execution and is known even if the transaction is later
            ' rolled back, so callers must not treat it as proof that the row exists.
            Dim guidRemoveItemID As Guid = Guid.NewGuid

            ' Passing the transaction to the command constructor lets the insert join the caller's
            ' pending local transaction; SqlClient throws if the transaction belongs to a
            ' different connection or has already completed.
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.Add("@RemoveItemID", SqlDbType.UniqueIdentifier).Value = guidRemoveItemID
                If Not dtRemoveItemDate.HasValue Then scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemDate", SqlDbType.DateTime).Value = dtRemoveItemDate
                If Not decInventoryID.HasValue Then scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value Else scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                If Not intRemoveItemQuantity.HasValue Then scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemQuantity", SqlDbType.Int).Value = intRemoveItemQuantity
                If strRemoveItemPallet Is Nothing Then scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemPallet", SqlDbType.NVarChar).Value = strRemoveItemPallet
                If strRemoveItemLot Is Nothing Then scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemLot", SqlDbType.NVarChar).Value = strRemoveItemLot
                If strRemoveItemSerial Is Nothing Then scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemSerial", SqlDbType.NVarChar).Value = strRemoveItemSerial
                If strRemoveItemMachine Is Nothing Then scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemMachine", SqlDbType.NVarChar).Value = strRemoveItemMachine
                If Not blnRemoveItemIsActive.HasValue Then scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemIsActive", SqlDbType.Bit).Value = blnRemoveItemIsActive
                If strRemoveItemGrouping Is Nothing Then scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemGrouping", SqlDbType.NVarChar).Value = strRemoveItemGrouping
                If strRemoveItemCustomer Is Nothing Then scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = DBNull.Value Else scCommand.Parameters.Add("@RemoveItemCustomer", SqlDbType.NVarChar).Value = strRemoveItemCustomer
                ' The row is written inside the transaction and stays uncommitted until the caller
                ' commits.
                scCommand.ExecuteNonQuery()
            End Using   ' scCommand As New SqlCommand(strQuery, scConnection, stTransaction)

            ' Returned before any commit; within the same transaction the caller can already use
            ' this key, for example to insert dependent rows.
            Return guidRemoveItemID

        Catch exThreadEx As System.Threading.ThreadAbortException
            ' Rethrown directly so a thread abort is not wrapped; the transaction is left for the
            ' caller to roll back or dispose.
            Throw
        Catch ex As Exception
            ' No rollback is attempted here: the exception is wrapped and rethrown, and the caller
            ' owning stTransaction decides whether to roll back the whole unit of work.
            Throw New ApplicationException("clsDbiRemoveItem.Insert: Error inserting record to table ""iRemoveItem"": " & ex.Message, ex)
        End Try

    End Function

#End Region

End Class
