' Writes rows of the iSerialStocktake table through SqlClient. There are six Insert overloads and
' four Update overloads, and each sends one parameterized statement. The overloads differ in who
' owns the connection: some open and close their own from gConnectionString, some run on a
' connection the caller has already opened, and some also enlist in the caller's SqlTransaction.
' Inserts either generate the SerialStocktakeID key or take one from the caller. Updates either
' overwrite every non-key column or only the columns named by caller-built SqlParameters. Each
' method lets a ThreadAbortException pass unchanged and wraps any other failure in an
' ApplicationException naming the method and table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiSerialStocktake

#Region "CRUD"

#Region "Create"

    ''' <summary>
    ''' Inserts a new record with a generated ID
    ''' </summary>
    Friend Shared Function Insert(ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean) As Guid
        ' Declared outside the Try so the value assigned inside it is still in scope for the
        ' Return after the block.
        Dim guidSerialStocktakeID As Guid

        Try
            ' The column list and the VALUES list are in the same order. Every column, including
            ' the key, is bound by a named parameter, so no caller value is placed in the SQL text
            ' itself.
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"
            ' The key is made on the client before the insert, so the method can return it without
            ' reading anything back from the server.
            guidSerialStocktakeID = Guid.NewGuid

            ' Each call opens its own connection from the shared gConnectionString and disposes it
            ' at the end, so this overload cannot take part in a caller's transaction.
            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' Parameters are added with explicit SqlDbType values, so SqlClient does not
                    ' infer the server types from the .NET values passed in.
                    scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    ' String arguments are assigned as given. Only the length below is mapped to
                    ' DBNull, so a Nothing string is not turned into NULL by this method.
                    scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                    scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                    ' An empty Nullable is sent as DBNull.Value, which stores SQL NULL, because a
                    ' parameter whose Value is Nothing counts as not supplied to SqlClient. For
                    ' example, Nothing stores NULL in SerialStocktakeLength, and 12.5 stores 12.5.
                    If Not decSerialStocktakeLength.HasValue Then
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                    End If
                    scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                    scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                    ' The affected-row count is not used; any failure of the statement shows up
                    ' only as an exception caught below.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Closes the connection before the Using block ends. If an exception skips this
                ' line, disposing the connection still closes it.
                scConnection.Close()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            ' Caught first so that a thread abort is rethrown as it is instead of being wrapped by
            ' the general handler below.
            Throw
        Catch ex As Exception
            ' Every other error, such as a failure to connect or an SQL error, is rethrown as an
            ' ApplicationException. Its message starts with the method and table, and its inner
            ' exception keeps the original error.
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' Reached only when the insert ran without an exception, so the caller never receives an
        ' ID for an insert that raised an error.
        Return guidSerialStocktakeID
    End Function

    ''' <summary>
    ''' Inserts a new record with a given ID
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidSerialStocktakeID As Guid, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean)
        Try
            ' Same statement as the generated-ID overload. The difference is that
            ' guidSerialStocktakeID comes from the caller and nothing is returned.
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The caller's Guid is bound unchanged; no check is made on it before the
                    ' insert runs.
                    scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                    scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                    If Not decSerialStocktakeLength.HasValue Then
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                    End If
                    scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                    scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message prefix reads Insert for every insert overload, so the text alone does
            ' not tell which overload failed.
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new record with a generated ID
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean) As Guid
        Dim guidSerialStocktakeID As Guid

        Try
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"
            guidSerialStocktakeID = Guid.NewGuid

            ' Runs on the caller's connection, which must already be open. The method neither
            ' opens nor closes it, so the caller controls its lifetime and can reuse it across
            ' several calls.
            Using scCommand As New SqlCommand(strQuery, scConnection)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                If Not decSerialStocktakeLength.HasValue Then
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                End If
                scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                ' No transaction is given to this command. If the caller has begun a
                ' SqlTransaction on this connection, SqlClient refuses to run the command, so such
                ' callers need the transaction overloads.
                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapped the same way as the other overloads. The method does not close the caller's
            ' connection on failure either.
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' Returned only after ExecuteNonQuery completes without an exception.
        Return guidSerialStocktakeID
    End Function

    ''' <summary>
    ''' Inserts a new record with a given ID
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidSerialStocktakeID As Guid, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean)
        Try
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"

            ' Same as the generating connection overload: the caller owns the open connection and
            ' also supplies the key.
            Using scCommand As New SqlCommand(strQuery, scConnection)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                If Not decSerialStocktakeLength.HasValue Then
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                End If
                scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a new record with a generated ID
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean) As Guid
        Dim guidSerialStocktakeID As Guid

        Try
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"
            guidSerialStocktakeID = Guid.NewGuid

            ' The command is enlisted in stTransaction, which must belong to scConnection. The row
            ' becomes permanent only when the caller commits, and a rollback removes it again.
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                If Not decSerialStocktakeLength.HasValue Then
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                End If
                scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                ' Success here means the row was written inside the transaction, not that it is
                ' committed.
                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try

        ' The returned ID can be used in further statements in the same transaction before the
        ' caller commits or rolls back.
        Return guidSerialStocktakeID
    End Function

    ''' <summary>
    ''' Inserts a new record with a given ID
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidSerialStocktakeID As Guid, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean)
        Try
            Dim strQuery As String = "INSERT INTO [iSerialStocktake] ([SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete]) VALUES (@SerialStocktakeID, @SerialStocktakeCode, @SerialStocktakeDate, @InventoryID, @SerialStocktakeSerialNo, @SerialStocktakeLength, @SerialStocktakeMobile, @SerialStocktakeIsComplete)"

            ' Transaction overload with a caller-supplied key: the row joins stTransaction and is
            ' committed or rolled back with it by the caller.
            Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                If Not decSerialStocktakeLength.HasValue Then
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                End If
                scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure here does not roll back stTransaction; deciding what to do with the
            ' transaction is left to the caller.
            Throw New ApplicationException("clsDbiSerialStocktake.Insert: Error inserting record to table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Updates a record
    ''' </summary>
    Friend Shared Sub Update(ByVal guidSerialStocktakeID As Guid, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean)
        Try
            ' Overwrites every non-key column with the arguments, so a caller that wants to keep a
            ' value must pass its current value. The WHERE clause selects rows by
            ' SerialStocktakeID.
            Dim strQuery As String = "UPDATE [iSerialStocktake] SET [SerialStocktakeCode] = @SerialStocktakeCode, [SerialStocktakeDate] = @SerialStocktakeDate, [InventoryID] = @InventoryID, [SerialStocktakeSerialNo] = @SerialStocktakeSerialNo, [SerialStocktakeLength] = @SerialStocktakeLength, [SerialStocktakeMobile] = @SerialStocktakeMobile, [SerialStocktakeIsComplete] = @SerialStocktakeIsComplete WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The key is bound only for the WHERE clause and never appears in the SET
                    ' list, so this method cannot change a row's ID.
                    scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                    scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                    scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                    scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                    ' Passing Nothing for the length clears the stored value to NULL rather than
                    ' leaving it as it was.
                    If Not decSerialStocktakeLength.HasValue Then
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                    End If
                    scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                    scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                    ' The row count is discarded, so an ID that matches no row gives no error:
                    ' nothing changes and the method returns normally.
                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Update failures get their own prefix, so they can be told apart from insert failures
            ' by the message text.
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record
    ''' </summary>
    Friend Shared Sub Update(ByVal guidSerialStocktakeID As Guid, ByVal ParamArray aspParams() As SqlParameter)
        ' Collects one column = parameter fragment for each SqlParameter passed in, in the order
        ' given.
        Dim strParts As New List(Of String)

        Try
            For Each spParam As SqlParameter In aspParams
                ' Column names are taken from the parameter names, so each name must be '@'
                ' followed by a column of the table. The exception thrown here is inside the Try,
                ' so the general handler catches it and rewraps it with the Update prefix.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter named @SerialStocktakeMobile yields [SerialStocktakeMobile]
                ' = @SerialStocktakeMobile. TrimStart removes every leading '@', not just the
                ' first one.
                strParts.Add("[" & spParam.ParameterName.TrimStart("@"c) & "]" & " = " & spParam.ParameterName)
            Next spParam

            ' With @SerialStocktakeCode and @SerialStocktakeIsComplete passed, this builds UPDATE
            ' [iSerialStocktake] SET [SerialStocktakeCode] = @SerialStocktakeCode,
            ' [SerialStocktakeIsComplete] = @SerialStocktakeIsComplete WHERE [SerialStocktakeID] =
            ' @SerialStocktakeID. With no parameters the SET list is empty, SQL Server rejects the
            ' statement, and the error arrives wrapped by the handler below.
            Dim strQuery As String = "UPDATE [iSerialStocktake] SET " & String.Join(", ", strParts.ToArray()) & " WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The method adds the key parameter itself, so callers pass only the columns
                    ' they want changed. Any column they do not name keeps its stored value.
                    scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                    ' The caller's SqlParameter objects are added as they are, with their own
                    ' types and values. A SqlParameter can belong to only one collection at a
                    ' time, so each one must not already sit in another command's parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidSerialStocktakeID As Guid, ByVal strSerialStocktakeCode As String, ByVal dtSerialStocktakeDate As DateTime, ByVal lngInventoryID As Long, ByVal strSerialStocktakeSerialNo As String, ByVal decSerialStocktakeLength As Nullable(Of Decimal), ByVal strSerialStocktakeMobile As String, ByVal blnSerialStocktakeIsComplete As Boolean)
        Try
            ' Connection overload of the full-row update: same statement and bindings, run on the
            ' caller's already open connection without a transaction.
            Dim strQuery As String = "UPDATE [iSerialStocktake] SET [SerialStocktakeCode] = @SerialStocktakeCode, [SerialStocktakeDate] = @SerialStocktakeDate, [InventoryID] = @InventoryID, [SerialStocktakeSerialNo] = @SerialStocktakeSerialNo, [SerialStocktakeLength] = @SerialStocktakeLength, [SerialStocktakeMobile] = @SerialStocktakeMobile, [SerialStocktakeIsComplete] = @SerialStocktakeIsComplete WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scCommand As New SqlCommand(strQuery, scConnection)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                scCommand.Parameters.Add("@SerialStocktakeCode", SqlDbType.NVarChar).Value = strSerialStocktakeCode
                scCommand.Parameters.Add("@SerialStocktakeDate", SqlDbType.DateTime).Value = dtSerialStocktakeDate
                scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
                scCommand.Parameters.Add("@SerialStocktakeSerialNo", SqlDbType.NVarChar).Value = strSerialStocktakeSerialNo
                If Not decSerialStocktakeLength.HasValue Then
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@SerialStocktakeLength", SqlDbType.Decimal).Value = decSerialStocktakeLength
                End If
                scCommand.Parameters.Add("@SerialStocktakeMobile", SqlDbType.NVarChar).Value = strSerialStocktakeMobile
                scCommand.Parameters.Add("@SerialStocktakeIsComplete", SqlDbType.Bit).Value = blnSerialStocktakeIsComplete

                ' As in the self-connecting version, a missing row gives no error. The caller's
                ' connection stays open after the call.
                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidSerialStocktakeID As Guid, ByVal ParamArray aspParams() As SqlParameter)
        Dim strParts As New List(Of String)

        Try
            ' Same name check and SET-list building as the self-connecting partial update. The
            ' statement depends only on the parameter names and their order.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strParts.Add("[" & spParam.ParameterName.TrimStart("@"c) & "]" & " = " & spParam.ParameterName)
            Next spParam

            Dim strQuery As String = "UPDATE [iSerialStocktake] SET " & String.Join(", ", strParts.ToArray()) & " WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using scCommand As New SqlCommand(strQuery, scConnection)
                scCommand.Parameters.Add("@SerialStocktakeID", SqlDbType.UniqueIdentifier).Value = guidSerialStocktakeID
                ' Binds the caller's parameters after the key. Because the command has no
                ' transaction, this overload cannot run while the caller has a transaction pending
                ' on scConnection.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch threadAbortException As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures, including a parameter name without '@', are reported with the Update
            ' prefix, and the caller's connection is not closed here.
            Throw New ApplicationException("clsDbiSerialStocktake.Update: Error updating record in table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#End Region

End Class
