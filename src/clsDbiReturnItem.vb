' Writes rows of the iReturnItem table through ADO.NET, with Insert and Update overloads that each
' run one parameterized statement per call. The Insert overloads differ in two ways. The key is
' either generated here with Guid.NewGuid and returned, or supplied by the caller. The connection
' is either opened here from ApplicationVariables.gConnectionString, borrowed open from the
' caller, or borrowed together with a caller's transaction. The Update overloads overwrite all six
' data columns, or in the ParamArray form only the columns named by the supplied parameters. Any
' nullable argument left without a value is bound as DBNull.Value, and failures come back as
' ApplicationException wrapping the cause, except thread aborts.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiReturnItem

#Region " Insert Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert( _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        ) As Guid

        Dim strSQL As String
        ' Declared outside the Try so it stays in scope for the Return after End Try. It is
        ' assigned only inside the Try, and every failure leaves by a Throw, so the Return only
        ' ever sees a generated value.
        Dim gReturnItemID As Guid

        ' This overload creates and owns its connection, so the caller passes only values. Each
        ' call uses a separate connection, so two calls do not commit or fail together; the
        ' transaction overloads cover that case.
        Try

            ' Columns and VALUES are matched by position; for example, the seventh column,
            ' ReturnQty, takes @ReturnQty. Adding a column means editing both lists and binding a
            ' matching parameter below. Otherwise execution fails because the name is not
            ' declared.
            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' The key is made on the client before any database work, so the caller learns the new
            ' row's ID without a read-back query.
            gReturnItemID = Guid.NewGuid

            ' The Using block disposes the connection even when ExecuteNonQuery throws, so a
            ' failed call does not leave it open.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open must come before ExecuteNonQuery, because SqlCommand refuses to run on a
                ' closed connection.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' Bound as UniqueIdentifier so the Guid travels as a GUID, not as text.
                    ' SqlClient matches parameters by name, so the order of the Add calls need not
                    ' follow the statement.
                    scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = gReturnItemID

                    ' A Nullable(Of Date) without a value tests equal to Nothing here. The
                    ' parameter gets DBNull.Value rather than Nothing because ADO.NET treats a
                    ' parameter whose Value is Nothing as not supplied, and the command then fails
                    ' instead of writing NULL.
                    If dtReturnDate Is Nothing Then
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' Assigning the Nullable to the Object-typed Value boxes the underlying
                        ' Date. SqlDbType.DateTime covers only the SQL Server datetime range, so a
                        ' Date outside it fails at execution and reaches the caller wrapped in
                        ' ApplicationException.
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                    End If

                    ' The three ID columns follow the same pattern. A return can therefore be
                    ' recorded without a contact, job or inventory link; for example, decJobID =
                    ' Nothing stores NULL in JobID.
                    If decContactID Is Nothing Then
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If

                    If decJobID Is Nothing Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If

                    ' String is a reference type, so Nothing is tested directly. An empty string
                    ' is not Nothing and is stored as an empty NVarChar rather than NULL. With no
                    ' Size set, the length is taken from the value.
                    If strSerialNumber Is Nothing Then
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If

                    ' Any Integer passes through, including zero and negative quantities; no range
                    ' check is made in this method.
                    If intReturnQty Is Nothing Then
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                    End If


                    ' The returned row count is not read. A rejected insert raises a SqlException
                    ' instead, which the Catch below wraps.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Close runs only on the success path. When an exception skips it, disposal at End
                ' Using closes the connection instead.
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' A bare Throw rethrows the abort with its original stack trace. This Catch must stay
            ' ahead of the general one, which would otherwise match it and wrap it.
            Throw                 'no action
        Catch exApp As Exception
            ' Every other failure becomes an ApplicationException whose message starts with the
            ' method and table names. InnerException keeps the original, so callers catch one type
            ' and can still inspect the cause.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

        ' Reached only after ExecuteNonQuery returned, so the Guid names the row this call
        ' inserted.
        Return gReturnItemID

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert( _
        ByVal guidReturnItemID As Guid, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        )

        Dim strSQL As String

        ' Same steps as the generated-key overload, except the caller chooses the key, so the ID
        ' can be known and used before the row exists. The supplied Guid is sent as given without
        ' any check.
        Try

            ' Same statement text as every Insert overload; keep them in step when the column set
            ' changes.
            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' Opens and disposes its own connection within this call, like the first overload.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' guidReturnItemID is a non-nullable Guid, so unlike the other values it has
                    ' no DBNull branch.
                    scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID

                    If dtReturnDate Is Nothing Then
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                    End If

                    If decContactID Is Nothing Then
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If

                    If decJobID Is Nothing Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If

                    ' A serial number of Nothing gives NULL, while an empty string is written as
                    ' it is.
                    If strSerialNumber Is Nothing Then
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If

                    If intReturnQty Is Nothing Then
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                    End If


                    ' With no return value, the caller learns of success only from the absence of
                    ' an exception.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Closed only on success; End Using covers the failure path.
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped, as in the other overloads.
            Throw                 'no action
        Catch exApp As Exception
            ' The message text matches the generated-key overload, so it does not by itself show
            ' which Insert overload failed; the stack trace does.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        ) As Guid

        Dim strSQL As String
        Dim gReturnItemID As Guid

        ' The caller owns scConnection. It must already be open, it is neither opened nor closed
        ' here, and it stays open after return, so several calls can share one connection.
        Try

            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' Generated before the command is built, as in the self-connecting overload.
            gReturnItemID = Guid.NewGuid

            ' This Using disposes only the command; the connection passed in outlives it.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = gReturnItemID

                If dtReturnDate Is Nothing Then
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If

                If decContactID Is Nothing Then
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If intReturnQty Is Nothing Then
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If


                ' If scConnection has an active local SqlTransaction, this command is not enlisted
                ' in it and ADO.NET refuses to execute. In that case, use the overload that takes
                ' stTransaction.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Thread aborts are rethrown untouched.
            Throw                 'no action
        Catch exApp As Exception
            ' A closed connection surfaces as an InvalidOperationException and is wrapped here
            ' like any other failure.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

        ' Returned only when the insert ran without error on the caller's connection.
        Return gReturnItemID

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidReturnItemID As Guid, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        )

        Dim strSQL As String

        ' Combines a caller-owned open connection with a caller-chosen key. Nothing is returned,
        ' and the connection is left in the state it arrived in.
        Try

            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' Built on the caller's connection with no transaction, so the same active-transaction
            ' rule applies as in the overload above.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID

                If dtReturnDate Is Nothing Then
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If

                If decContactID Is Nothing Then
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If intReturnQty Is Nothing Then
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If


                ' Runs as its own statement on the shared connection.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts bypass the wrapping below.
            Throw                 'no action
        Catch exApp As Exception
            ' The caller's connection is not closed on failure; what to do with it is left to the
            ' caller.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        ) As Guid

        Dim strSQL As String
        Dim gReturnItemID As Guid

        ' Serves inserts that must commit or roll back together with other statements. The caller
        ' opens the connection, begins stTransaction on it, and commits or rolls back after this
        ' returns.
        Try

            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' The Guid is returned while the row is still uncommitted. If the caller later rolls
            ' back, the ID names no row.
            gReturnItemID = Guid.NewGuid

            ' Passing stTransaction enlists the command. stTransaction must belong to scConnection
            ' and still be active, or execution fails with InvalidOperationException.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = gReturnItemID

                If dtReturnDate Is Nothing Then
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If

                If decContactID Is Nothing Then
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If intReturnQty Is Nothing Then
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If


                ' The row stays uncommitted until the caller commits stTransaction.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts are rethrown as they are, with the transaction untouched.
            Throw                 'no action
        Catch exApp As Exception
            ' Wrapping does not roll back. After catching the ApplicationException, the caller
            ' decides whether to roll back stTransaction.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

        ' The caller can use this ID in later statements of the same transaction before
        ' committing.
        Return gReturnItemID

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Inserts a new record into the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidReturnItemID As Guid, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        )

        Dim strSQL As String

        ' Transaction-enlisted insert with a caller-supplied key. The caller can write the same ID
        ' into other statements of the transaction, in any order the constraints allow.
        Try

            strSQL = "INSERT INTO [iReturnItem] ([ReturnItemID], [ReturnDate], [ContactID], [JobID], [InventoryID], [SerialNumber], [ReturnQty]) " & _
                     "VALUES (@ReturnItemID, @ReturnDate, @ContactID, @JobID, @InventoryID, @SerialNumber, @ReturnQty)"

            ' Enlisted in stTransaction, which must be active on scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID

                If dtReturnDate Is Nothing Then
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If

                If decContactID Is Nothing Then
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If intReturnQty Is Nothing Then
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If


                ' Held in the open transaction until the caller commits or rolls back.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts pass through without wrapping.
            Throw                 'no action
        Catch exApp As Exception
            ' The transaction is left as it is; rollback remains the caller's job.
            Throw New ApplicationException("clsDbiReturnItem.Insert: Error inserting record to table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

#End Region

#Region " Update Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Updates an existing record in the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update( _
        ByVal guidReturnItemID As Guid, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        )

        Dim strSQL As String

        ' Overwrites all six data columns of the row whose key matches. Any argument left without
        ' a value sets its column to NULL, so to change one column a caller must pass the current
        ' values of the others or use the ParamArray overload.
        Try

            ' Matches on the key only. If no row has that key, the statement changes nothing and
            ' raises no error, since the affected row count is never examined.
            strSQL = "UPDATE [iReturnItem] SET [ReturnDate] = @ReturnDate, [ContactID] = @ContactID, [JobID] = @JobID, [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [ReturnQty] = @ReturnQty WHERE [ReturnItemID] = @ReturnItemID"

            ' Owns its connection, as the self-connecting Insert overloads do.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' @ReturnItemID appears last in the statement but can be added first, because
                    ' SqlClient binds by name.
                    scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID

                    If dtReturnDate Is Nothing Then
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                    End If

                    If decContactID Is Nothing Then
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                    End If

                    If decJobID Is Nothing Then
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If

                    If decInventoryID Is Nothing Then
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If

                    ' Nothing clears the serial number to NULL; an empty string stores an empty
                    ' value.
                    If strSerialNumber Is Nothing Then
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If

                    If intReturnQty Is Nothing Then
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                    End If


                    ' The return value, the number of rows changed (0 or 1 for a unique key), is
                    ' discarded.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Success-path close; End Using handles the rest.
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts are not wrapped.
            Throw                 'no action
        Catch exApp As Exception
            ' The prefix names Update, which tells these failures apart from Insert failures in
            ' logs.
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Updates an existing record in the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update( _
        ByVal guidReturnItemID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter)

        ' Collects one "column = parameter" fragment per supplied parameter, in argument order.
        Dim lstrFieldSettings As New List(Of String)
        Dim strSQL As String

        Try

            ' Each parameter's name doubles as its column name. For example, parameters @ReturnQty
            ' and @SerialNumber produce SET [ReturnQty] = @ReturnQty, [SerialNumber] =
            ' @SerialNumber.
            For Each spParam As SqlParameter In aspParams
                ' The check runs before any connection opens. Its ApplicationException is caught
                ' by the general Catch below and wrapped, so the caller sees the Update prefix
                ' followed by this message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes every leading '@', so "@@ReturnQty" also maps to [ReturnQty].
                lstrFieldSettings.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Columns not named by a parameter keep their stored values, which sets this overload
            ' apart from the fixed-column Update.
            strSQL = "UPDATE [iReturnItem] SET " & String.Join(", ", lstrFieldSettings.ToArray) & _
                " WHERE [ReturnItemID] = @ReturnItemID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' The key parameter is added here, so callers supply only data-column
                    ' parameters.
                    scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID
                    ' The caller's SqlParameter objects are added as they are, so their types,
                    ' sizes and values come from the caller. A parameter that should write NULL
                    ' needs DBNull.Value. A SqlParameter already in another command's collection
                    ' is rejected, so callers pass new ones each call.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Runs the assembled statement once; the row count is not read.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Success-path close; End Using disposes the connection either way.
                scConnection.Close()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts are rethrown unchanged.
            Throw                 'no action
        Catch exApp As Exception
            ' Wrapped with the same Update prefix as the fixed-column overloads.
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Updates an existing record in the "iReturnItem" table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidReturnItemID As Guid, _
        ByVal dtReturnDate As Nullable(Of Date), _
        ByVal decContactID As Nullable(Of Decimal), _
        ByVal decJobID As Nullable(Of Decimal), _
        ByVal decInventoryID As Nullable(Of Decimal), _
        ByVal strSerialNumber As String, _
        ByVal intReturnQty As Nullable(Of Integer) _
        )

        Dim strSQL As String

        ' Same full overwrite as the self-connecting Update, but on the caller's open connection,
        ' which it leaves open. There is no transaction parameter, so it cannot run on a
        ' connection with an active local transaction.
        Try

            ' Same statement text as the self-connecting Update; keep the two in step.
            strSQL = "UPDATE [iReturnItem] SET [ReturnDate] = @ReturnDate, [ContactID] = @ContactID, [JobID] = @JobID, [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [ReturnQty] = @ReturnQty WHERE [ReturnItemID] = @ReturnItemID"

            ' Only the command is disposed at End Using.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@ReturnItemID", SqlDbType.UniqueIdentifier).Value = guidReturnItemID

                If dtReturnDate Is Nothing Then
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnDate", SqlDbType.DateTime).Value = dtReturnDate
                End If

                If decContactID Is Nothing Then
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
                End If

                If decJobID Is Nothing Then
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
                End If

                If decInventoryID Is Nothing Then
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                End If

                If strSerialNumber Is Nothing Then
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                End If

                If intReturnQty Is Nothing Then
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ReturnQty", SqlDbType.Int).Value = intReturnQty
                End If


                ' The row count is discarded, so updating a missing key looks the same to the
                ' caller as a successful update.
                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As Threading.ThreadAbortException
            ' Aborts skip the wrapping below.
            Throw                 'no action
        Catch exApp As Exception
            ' Keeps the failure type the same as the other Update overloads. The caller's
            ' connection is not closed here after a failure.
            Throw New ApplicationException("clsDbiReturnItem.Update: Error updating record in table ""iReturnItem"": " & _
                                           exApp.Message, exApp)
        End Try

    End Sub

#End Region

End Class
