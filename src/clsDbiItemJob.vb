' Writes rows of the iItemJob table through parameterized SQL, with six Insert overloads and one
' Update. The Insert overloads differ only in who owns the key and the connection: some create the
' Guid key themselves and return it, others take it from the caller; some open their own
' connection from ApplicationVariables.gConnectionString, others use a connection the caller
' supplies, optionally enlisted in a caller-owned transaction. Every method sends a missing
' Nullable value or a Nothing string to the database as NULL. Every method rethrows thread aborts
' unchanged and wraps any other failure in an ApplicationException that keeps the original as
' InnerException.
Imports System.Data.SqlClient

''' <summary>
''' The clsDbiItemJob class
''' </summary>
''' <remarks>
''' iItemJob table
''' </remarks>
Partial Friend NotInheritable Class clsDbiItemJob

#Region " Create Functions "

    ''' <summary>
    ''' Inserts a record into the iItemJob table
    ''' </summary>
    ''' <returns>guidItemJobID. WARNING: values other than the Primary Keys or values passed in to this method may be inaccurate.</returns>
    Friend Overloads Shared Function Insert(ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal)) As System.Guid
        ' Used only as the prefix of the wrapped error message; every Insert overload shares this
        ' same text, so the message alone does not tell which overload failed.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Values are bound by parameter name, not by position, so column order here need not
            ' match the order of the Add calls below; the same statement is repeated in all six
            ' Insert overloads, so a column change must be made in each of them.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"
            ' The key is made on the client before the insert, so the caller learns it without
            ' reading the row back; it is only returned after ExecuteNonQuery succeeds, so a
            ' failed insert never hands out a Guid.
            Dim guidItemJobID As System.Guid = System.Guid.NewGuid()

            ' A new connection is opened and disposed per call, so this insert is committed on its
            ' own and cannot join a caller's transaction; the Using blocks release the command and
            ' connection even when an exception is thrown.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(mstrSQL, scConnection)
                    With scCommand.Parameters
                        ' The key parameter is always given a value and never NULL, unlike every
                        ' other column below.
                        .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                        ' A Nullable without a value cannot be sent as is, so it becomes
                        ' DBNull.Value and the column is stored as NULL; for example, passing
                        ' Nothing for decInventoryRemoveID gives a NULL InventoryRemoveID.
                        If Not decInventoryRemoveID.HasValue Then
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            ' Assigning a Nullable that has a value to the Object-typed Value
                            ' property boxes the underlying Decimal, so the provider sees a plain
                            ' Decimal.
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                        End If
                        If Not decJobID.HasValue Then
                            .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not intInventoryRemoveQuantity.HasValue Then
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                        End If
                        ' Only a Nothing reference is mapped to NULL; any other string is sent
                        ' unchanged. No Size is set, so SqlClient infers the NVarChar length from
                        ' the value.
                        If strInventoryRemoveJobNo Is Nothing Then
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                        End If
                        If strSerialNumber Is Nothing Then
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                        End If
                        If Not decItemID.HasValue Then
                            .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                        End If
                        If Not decInventoryID.HasValue Then
                            .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                        End If
                    End With

                    ' The affected-row count is ignored; success is judged only by the absence of
                    ' an exception.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Explicit Close before End Using; the Using would close and dispose the
                ' connection anyway, including on the exception path.
                scConnection.Close()
            End Using

            ' Only the key is reliable; other column values on the row may differ from what was
            ' passed if the database alters them, as the returns note warns.
            Return guidItemJobID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so it is not wrapped by the general
            ' handler below.
            Throw
        Catch expError As System.Exception
            ' Any other failure, from opening the connection to executing the statement, becomes
            ' an ApplicationException whose message reads like "clsDbiItemJob.Insert: Error
            ' inserting record to table "iItemJob": " followed by the original message, with the
            ' original kept as InnerException.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the iItemJob table.
    ''' </summary>
    ''' <param name="guidItemJobID">A unique Guid identifier generated outside of this method</param>
    Friend Overloads Shared Sub Insert(ByVal guidItemJobID As System.Guid, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal))
        ' Same prefix as the other overloads, so failures from this caller-keyed form read
        ' identically.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Identical statement to the first overload; only the origin of @ItemJobID differs.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"

            ' Owns its connection like the first overload, so the row is committed independently
            ' of any other work the caller is doing.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(mstrSQL, scConnection)
                    With scCommand.Parameters
                        ' The caller's Guid is written as is, with no check here that it is new;
                        ' the caller is responsible for choosing a key the table will accept.
                        .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                        If Not decInventoryRemoveID.HasValue Then
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                        End If
                        If Not decJobID.HasValue Then
                            .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not intInventoryRemoveQuantity.HasValue Then
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                        End If
                        If strInventoryRemoveJobNo Is Nothing Then
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                        End If
                        If strSerialNumber Is Nothing Then
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                        End If
                        If Not decItemID.HasValue Then
                            .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                        End If
                        If Not decInventoryID.HasValue Then
                            .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                        End If
                    End With

                    ' If the server rejects the row, for example because the supplied Guid clashes
                    ' with an existing key, the SqlException surfaces here and is wrapped by the
                    ' handler below.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Redundant with End Using but harmless; the connection is released either way.
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unwrapped, as in every method of this class.
            Throw
        Catch expError As System.Exception
            ' Wraps any failure with the shared procedure name and keeps the cause as
            ' InnerException.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the iItemJob table using an existing connection
    ''' </summary>
    ''' <returns>guidItemJobID. WARNING: values other than the Primary Keys or values passed in to this method may be inaccurate.</returns>
    Friend Overloads Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal)) As System.Guid
        ' Works on a connection the caller owns; the caller must have opened it, because this
        ' method never opens or closes it.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Same statement as the other Insert overloads; keep all copies in step when columns
            ' change.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"
            ' Key made here and returned, as in the first overload, so callers that batch several
            ' inserts on one connection can collect each new Guid.
            Dim guidItemJobID As System.Guid = System.Guid.NewGuid()

            ' No transaction is set on the command; if the supplied connection has a pending local
            ' transaction, SqlClient refuses to execute it, and the transaction overload must be
            ' used instead. The Using disposes only the command, leaving the connection open for
            ' the caller.
            Using scCommand As New SqlCommand(mstrSQL, scConnection)
                With scCommand.Parameters
                    .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                    If Not decInventoryRemoveID.HasValue Then
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not intInventoryRemoveQuantity.HasValue Then
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    End If
                    If strInventoryRemoveJobNo Is Nothing Then
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    End If
                    If strSerialNumber Is Nothing Then
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If
                    If Not decItemID.HasValue Then
                        .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not decInventoryID.HasValue Then
                        .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                End With

                ' Runs on the caller's connection; when this returns, the connection is still open
                ' and in the caller's hands.
                scCommand.ExecuteNonQuery()
            End Using

            ' Returned only after a successful insert; the same caution about non-key values
            ' applies.
            Return guidItemJobID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through untouched.
            Throw
        Catch expError As System.Exception
            ' A closed or broken caller connection ends up here too, wrapped as an
            ' ApplicationException with the original as InnerException.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the iItemJob table using an existing connection.
    ''' </summary>
    ''' <param name="guidItemJobID">A unique Guid identifier generated outside of this method</param>
    Friend Overloads Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal guidItemJobID As System.Guid, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal))
        ' Caller supplies both the open connection and the key; nothing is generated or opened
        ' here.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Same statement as the other Insert overloads.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"

            ' Only the command is created and disposed here; the connection stays open afterwards,
            ' and as with the other connection overload it cannot be used while a local
            ' transaction is pending on it.
            Using scCommand As New SqlCommand(mstrSQL, scConnection)
                With scCommand.Parameters
                    ' Caller's Guid, written without any check for an existing row.
                    .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                    If Not decInventoryRemoveID.HasValue Then
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not intInventoryRemoveQuantity.HasValue Then
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    End If
                    If strInventoryRemoveJobNo Is Nothing Then
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    End If
                    If strSerialNumber Is Nothing Then
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If
                    If Not decItemID.HasValue Then
                        .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not decInventoryID.HasValue Then
                        .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                End With

                ' Any rejection by the server, including a key clash on the supplied Guid, is
                ' raised here and wrapped below.
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through untouched.
            Throw
        Catch expError As System.Exception
            ' Wraps the failure; the connection is not closed here, so the caller decides what to
            ' do with it afterwards.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the iItemJob table within an existing transaction
    ''' </summary>
    ''' <returns>guidItemJobID. WARNING: values other than the Primary Keys or values passed in to this method may be inaccurate.</returns>
    Friend Overloads Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal)) As System.Guid
        ' Runs inside a transaction the caller began on scConnection; committing or rolling back
        ' is left entirely to the caller.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Same statement as the other Insert overloads.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"
            ' Key made here and returned, so a caller can insert several linked rows in one
            ' transaction and commit them together.
            Dim guidItemJobID As System.Guid = System.Guid.NewGuid()

            ' The transaction is passed to the command so it runs inside it; the connection given
            ' must be the one the transaction was started on, or SqlClient refuses to execute the
            ' command.
            Using scCommand As New SqlCommand(mstrSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                    If Not decInventoryRemoveID.HasValue Then
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not intInventoryRemoveQuantity.HasValue Then
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    End If
                    If strInventoryRemoveJobNo Is Nothing Then
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    End If
                    If strSerialNumber Is Nothing Then
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If
                    If Not decItemID.HasValue Then
                        .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not decInventoryID.HasValue Then
                        .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                End With

                ' The row is written inside the caller's transaction; whether it persists depends
                ' on the caller committing.
                scCommand.ExecuteNonQuery()
            End Using

            ' The returned Guid names a row that will be lost if the caller later rolls back.
            Return guidItemJobID
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through untouched.
            Throw
        Catch expError As System.Exception
            ' The failure is wrapped and rethrown, but the transaction is not rolled back here;
            ' the caller's handler must do that.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the iItemJob table within an existing transaction.
    ''' </summary>
    ''' <param name="guidItemJobID">A unique Guid identifier generated outside of this method</param>
    Friend Overloads Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal guidItemJobID As System.Guid, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal))
        ' Caller supplies the connection, the transaction and the key; this is the most externally
        ' controlled form of the insert.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Insert"

        Try
            ' Same statement as the other Insert overloads.
            Dim mstrSQL As String = "INSERT INTO [iItemJob] ([ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID]) VALUES (@ItemJobID, @InventoryRemoveID, @JobID, @InventoryRemoveQuantity, @InventoryRemoveJobNo, @SerialNumber, @ItemID, @InventoryID)"

            ' Enlists the command in the caller's transaction; the transaction must belong to
            ' scConnection.
            Using scCommand As New SqlCommand(mstrSQL, scConnection, stTransaction)
                With scCommand.Parameters
                    ' Caller's Guid, written as is inside the transaction.
                    .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                    If Not decInventoryRemoveID.HasValue Then
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                    End If
                    If Not decJobID.HasValue Then
                        .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                    End If
                    If Not intInventoryRemoveQuantity.HasValue Then
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                    End If
                    If strInventoryRemoveJobNo Is Nothing Then
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                    End If
                    If strSerialNumber Is Nothing Then
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                    Else
                        .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                    End If
                    If Not decItemID.HasValue Then
                        .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                    End If
                    If Not decInventoryID.HasValue Then
                        .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                    Else
                        .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                    End If
                End With

                ' A key clash or other server error is raised here; the transaction is left as it
                ' is for the caller to roll back.
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through untouched.
            Throw
        Catch expError As System.Exception
            ' Wrapped with the shared procedure name; the transaction is neither committed nor
            ' rolled back by this method.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error inserting record to table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Sub
#End Region

#Region " Alter Functions "

    ''' <summary>
    ''' Updates a record in the iItemJob table
    ''' </summary>
    Friend Shared Sub Update(ByVal guidItemJobID As System.Guid, ByVal decInventoryRemoveID As System.Nullable(Of Decimal), ByVal decJobID As System.Nullable(Of Decimal), ByVal intInventoryRemoveQuantity As System.Nullable(Of Integer), ByVal strInventoryRemoveJobNo As String, ByVal strSerialNumber As String, ByVal decItemID As System.Nullable(Of Decimal), ByVal decInventoryID As System.Nullable(Of Decimal))
        ' Used as the prefix of the wrapped update error message.
        Const PROCEDURE_NAME As String = "clsDbiItemJob.Update"

        Try
            ' Every non-key column is overwritten on each call, so this is a full replace, not a
            ' partial update; to change one value a caller must pass the current values of all the
            ' others.
            Dim mstrSQL As String = "UPDATE [iItemJob] SET [InventoryRemoveID] = @InventoryRemoveID, [JobID] = @JobID, [InventoryRemoveQuantity] = @InventoryRemoveQuantity, [InventoryRemoveJobNo] = @InventoryRemoveJobNo, [SerialNumber] = @SerialNumber, [ItemID] = @ItemID, [InventoryID] = @InventoryID WHERE [ItemJobID] = @ItemJobID"

            ' Opens its own connection, so the update commits on its own and cannot join a
            ' caller's transaction.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(mstrSQL, scConnection)
                    With scCommand.Parameters
                        ' Only used in the WHERE clause; the key itself is never changed by this
                        ' statement.
                        .Add("@ItemJobID", SqlDbType.UniqueIdentifier).Value = guidItemJobID
                        ' Unlike what a partial update might suggest, a missing value here sets
                        ' the column to NULL rather than leaving it unchanged; for example,
                        ' passing Nothing for decJobID clears JobID on the matched row.
                        If Not decInventoryRemoveID.HasValue Then
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveID", SqlDbType.Decimal).Value = decInventoryRemoveID
                        End If
                        If Not decJobID.HasValue Then
                            .Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@JobID", SqlDbType.Decimal).Value = decJobID
                        End If
                        If Not intInventoryRemoveQuantity.HasValue Then
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveQuantity", SqlDbType.Int).Value = intInventoryRemoveQuantity
                        End If
                        ' As in the inserts, only Nothing becomes NULL; any other string
                        ' overwrites the stored value.
                        If strInventoryRemoveJobNo Is Nothing Then
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryRemoveJobNo", SqlDbType.NVarChar).Value = strInventoryRemoveJobNo
                        End If
                        If strSerialNumber Is Nothing Then
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = System.DBNull.Value
                        Else
                            .Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
                        End If
                        If Not decItemID.HasValue Then
                            .Add("@ItemID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@ItemID", SqlDbType.Decimal).Value = decItemID
                        End If
                        If Not decInventoryID.HasValue Then
                            .Add("@InventoryID", SqlDbType.Decimal).Value = System.DBNull.Value
                        Else
                            .Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
                        End If
                    End With

                    ' The affected-row count is ignored, so a Guid that matches no row completes
                    ' without error and without any change.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Redundant with End Using; the connection is released either way.
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts pass through untouched.
            Throw
        Catch expError As System.Exception
            ' Wraps any failure with an updating message under the "clsDbiItemJob.Update" prefix,
            ' keeping the original as InnerException.
            Throw New System.ApplicationException(PROCEDURE_NAME & ": Error updating record in table ""iItemJob"": " & expError.Message, expError)
        End Try
    End Sub
#End Region

End Class
