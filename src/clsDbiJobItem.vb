Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobItem

#Region "Insert methods"

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, letting the database generate the "JobItemID" value.
    ''' </summary>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <returns>The identity value of the new record.</returns>
    Friend Shared Function Insert(ByVal lngJobID As Long, _
                                  ByVal lngItemID As Long, _
                                  ByVal intJobItemQty As Integer, _
                                  ByVal strJobItemSerial As String) As Long
        ' Opens its own connection from ApplicationVariables.gConnectionString, so the insert and
        ' the identity read share one connection and nothing stays open for the caller.
        ' cstrMethName prefixes every wrapped error message.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        ' This is returned only on success. Every failure path below throws, so a caller never
        ' receives this default 0 as if it were a real key.
        Dim lngNewID As Long

        Dim strSQLString As String

        ' Visual Basic starts these locals as Nothing, so the Finally block can tell which objects
        ' were created before a failure.
        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand
        Dim sqlIdentityCommand As SqlCommand

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' BigInt matches Long and Int matches Integer, so values pass with no narrowing.
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                ' SqlClient does not send a parameter whose Value is Nothing, and the statement
                ' then fails for a missing parameter. DBNull.Value stores NULL instead. An empty
                ' string is not Nothing and is stored as an empty string.
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Retrieve the identity value of the new record.
            sqlIdentityCommand = New SqlCommand("SELECT @@Identity", sqlConnection)
            ' @@Identity is tracked per connection, so this must run on the same connection
            ' directly after the insert. If no identity value was produced, ExecuteScalar gives
            ' DBNull, CLng throws, and the error is wrapped below.
            lngNewID = CLng(sqlIdentityCommand.ExecuteScalar())

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it keeps its own type instead of becoming an
            ' ApplicationException.
            Throw

        Catch ex As System.Exception
            ' Every other failure, including SQL Server errors and a failed Open, is wrapped with
            ' the method name. The original exception stays as InnerException.
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                ' Commands are disposed before the connection they run on.
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlIdentityCommand Is Nothing) Then
                sqlIdentityCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                ' Dispose also closes the connection. This covers the path where an exception
                ' skipped the Close above.
                sqlConnection.Dispose()
            End If

        End Try

        ' Return the value to the calling procedure.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, including the "JobItemID" value.
    ''' </summary>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    Friend Shared Sub Insert(ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Same steps as the generating overload, except the caller supplies JobItemID and nothing
        ' is read back.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim strSQLString As String

        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobItemID, @JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' The key is stored exactly as given. Nothing here checks whether it is already in
                ' use.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                ' Nothing becomes DBNull.Value, because a parameter whose Value is Nothing is not
                ' sent at all.
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                sqlConnection.Dispose()
            End If

        End Try

    End Sub

#Region "with entity object"

#Region "with connection/transaction parameters"

#Region "with transaction parameter"

#End Region

#End Region

#Region "without connection/transaction parameters, but internally generating connection parameters from the ConnectionString defined in ApplicationVariables"

#End Region

#End Region

#Region "without entity object"

#Region "with connection/transaction parameters"

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, letting the database generate the "JobItemID" value.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <returns>The identity value of the new record.</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal lngJobID As Long, _
                                  ByVal lngItemID As Long, _
                                  ByVal intJobItemQty As Integer, _
                                  ByVal strJobItemSerial As String) As Long
        ' Uses the caller's connection as it is. It is never opened, closed or disposed here, and
        ' it stays open after success or failure. Its lifetime belongs to the caller.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        ' Returned only when both statements succeed. Every failure throws.
        Dim lngNewID As Long

        Dim strSQLString As String

        Dim sqlCommand As SqlCommand
        Dim sqlIdentityCommand As SqlCommand

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Retrieve the identity value of the new record.
            sqlIdentityCommand = New SqlCommand("SELECT @@Identity", scConnection)
            ' Both commands use scConnection, so @@Identity reflects this insert. The two
            ' statements run back to back with nothing in between.
            lngNewID = CLng(sqlIdentityCommand.ExecuteScalar())

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' The caller's connection is left as it was, so the caller decides whether to keep
            ' using it after an error.
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                ' Only the commands created here are disposed. The connection belongs to the
                ' caller.
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlIdentityCommand Is Nothing) Then
                sqlIdentityCommand.Dispose()
            End If

        End Try

        ' Return the value to the calling procedure.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, including the "JobItemID" value.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Caller-owned connection with a caller-supplied key. No connection handling and no
        ' identity read happen here.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim sqlCommand As SqlCommand

        Dim strSQLString As String

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobItemID, @JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                ' Nothing becomes DBNull.Value, because SqlClient omits a parameter whose Value is
                ' Nothing.
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

#Region "with transaction parameter"

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, letting the database generate the "JobItemID" value.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="stTransaction">SqlClient transaction object. It will be validated internally by the .NET Framework.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <returns>The identity value of the new record.</returns>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal lngJobID As Long, _
                                  ByVal lngItemID As Long, _
                                  ByVal intJobItemQty As Integer, _
                                  ByVal strJobItemSerial As String) As Long
        ' Both commands carry stTransaction, which must belong to scConnection. Nothing here
        ' commits or rolls back. On failure the exception propagates and the caller decides what
        ' happens to the transaction.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim lngNewID As Long

        Dim strSQLString As String

        Dim sqlCommand As SqlCommand
        Dim sqlIdentityCommand As SqlCommand

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection, stTransaction)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' Values bind the same way as in the overloads without a transaction. Only the
                ' command's transaction differs.
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Retrieve the identity value of the new record.
            sqlIdentityCommand = New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
            ' The identity command also takes stTransaction. SqlClient refuses to run a command
            ' without it on a connection that has an open local transaction.
            lngNewID = CLng(sqlIdentityCommand.ExecuteScalar())

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' The transaction is left open and uncommitted here. Rolling it back after this
            ' exception is up to the caller.
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlIdentityCommand Is Nothing) Then
                sqlIdentityCommand.Dispose()
            End If

        End Try

        ' Return the value to the calling procedure.
        Return lngNewID

    End Function

    ''' <summary>
    ''' Inserts a record into the "iJobItem" table using individual field values, including the "JobItemID" value.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="stTransaction">SqlClient transaction object. It will be validated internally by the .NET Framework.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Transactional insert with a caller-supplied key. The row becomes permanent only when the
        ' caller commits stTransaction.
        Const cstrMethNameNoPrefix As String = "Insert"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim sqlCommand As SqlCommand

        Dim strSQLString As String

        Try
            ' Build the SQL string containing the INSERT command.
            strSQLString = "INSERT INTO [iJobItem] ([JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]) " & _
                                 "VALUES (@JobItemID, @JobID, @ItemID, @JobItemQty, @JobItemSerial)"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection, stTransaction)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' The transaction is not rolled back here. The caller owns it.
            Throw New System.ApplicationException(cstrMethName & ": Error inserting record to table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

#End Region

#End Region

#Region "without connection/transaction parameters, but internally generating connection parameters from the ConnectionString defined in ApplicationVariables"

#End Region

#End Region

#End Region

#Region "Update methods"

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual field values (from the clsDriJobItem Data Row).
    ''' </summary>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Overwrites every non-key column, so passing Nothing for the serial sets it to NULL. If
        ' no row has this JobItemID, zero rows change and no error is raised, because the
        ' ExecuteNonQuery count is not checked.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand

        Dim strSQLString As String

        Try
            ' Build the SQL string containing the UPDATE command.
            strSQLString = "UPDATE [iJobItem] SET " & _
                                    "[JobID] = @JobID, " & _
                                    "[ItemID] = @ItemID, " & _
                                    "[JobItemQty] = @JobItemQty, " & _
                                    "[JobItemSerial] = @JobItemSerial " & _
                                 "WHERE [JobItemID] = @JobItemID"

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' @JobItemID is used only in the WHERE clause, so the key itself never changes.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                ' Nothing clears the stored serial to NULL. An empty string stores an empty
                ' string.
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                sqlConnection.Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual SqlParameter values.
    ''' </summary>
    ''' <param name="lngJobItemID">Value for "JobItemID" column in identifying a single row.</param>
    ''' <param name="aspParams">A parameter array of SqlParameter objects. Note that only one parameter per field is allowed.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal lngJobItemID As Long, ByVal ParamArray aspParams() As SqlParameter)
        ' Partial update. Each parameter name, minus its leading '@', must be a column name. With
        ' no parameters the text becomes "SET  WHERE", which SQL Server rejects. That error
        ' arrives as the wrapped ApplicationException.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim astrSqlSets As New List(Of String)
        Dim strSQLString As String

        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand

        Try
            ' Build the SQL text.
            For Each spNew As SqlParameter In aspParams
                ' Without '@' the placeholder would be read as a column name, not a parameter.
                ' This throw is inside Try, so the catch below wraps it with the method name.
                If Not spNew.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spNew.ParameterName)
                End If
                ' TrimStart removes only leading '@' characters. For example, "@JobItemQty" yields
                ' "[JobItemQty] = @JobItemQty".
                astrSqlSets.Add("[" & spNew.ParameterName.TrimStart("@"c) & "] = " & spNew.ParameterName)
            Next

            ' Example: with @JobItemQty and @JobItemSerial the text is "UPDATE [iJobItem] SET
            ' [JobItemQty] = @JobItemQty, [JobItemSerial] = @JobItemSerial WHERE [JobItemID] =
            ' @JobItemID".
            strSQLString = "UPDATE [iJobItem] SET " & _
                                String.Join(", ", astrSqlSets.ToArray) & _
                             " WHERE [JobItemID] = @JobItemID"

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' The key parameter is added here, so aspParams must not contain @JobItemID, or
                ' the name appears twice. AddRange rejects a SqlParameter that already belongs to
                ' another command's collection.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .AddRange(aspParams)
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                sqlConnection.Dispose()
            End If

        End Try

    End Sub

#Region "with entity object"

#End Region

#Region "without entity object"

#Region "with connection/transaction parameters"

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual field values (from the clsDriJobItem Data Row).
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Full-column update on the caller's open connection. The connection is neither opened nor
        ' closed here. A missing JobItemID updates zero rows silently.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim sqlCommand As SqlCommand

        Dim strSQLString As String

        Try
            ' Build the SQL string containing the UPDATE command.
            strSQLString = "UPDATE [iJobItem] SET " & _
                                    "[JobID] = @JobID, " & _
                                    "[ItemID] = @ItemID, " & _
                                    "[JobItemQty] = @JobItemQty, " & _
                                    "[JobItemSerial] = @JobItemSerial " & _
                                 "WHERE [JobItemID] = @JobItemID"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' Key in the WHERE clause only. The other four values replace the stored ones.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual SqlParameter values.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column in identifying a single row.</param>
    ''' <param name="aspParams">A parameter array of SqlParameter objects. Note that only one parameter per field is allowed.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngJobItemID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' Partial update on the caller's connection. Naming rules and empty-array behaviour are
        ' the same as in the overload that opens its own connection.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim astrSqlSets As New List(Of String)
        Dim strSQLString As String

        Dim sqlCommand As SqlCommand

        Try
            ' Build the SQL text.
            For Each spNew As SqlParameter In aspParams
                ' Checked inside Try, so a bad name surfaces as a wrapped ApplicationException.
                If Not spNew.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spNew.ParameterName)
                End If
                ' Column name and placeholder both come from the same parameter name, so they
                ' always agree.
                astrSqlSets.Add("[" & spNew.ParameterName.TrimStart("@"c) & "] = " & spNew.ParameterName)
            Next

            strSQLString = "UPDATE [iJobItem] SET " & _
                                String.Join(", ", astrSqlSets.ToArray) & _
                             " WHERE [JobItemID] = @JobItemID"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' aspParams must not include @JobItemID, because that name is already added on the
                ' line above.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .AddRange(aspParams)
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

#Region "with transaction parameter"

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual field values (from the clsDriJobItem Data Row).
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="stTransaction">SqlClient transaction object. It will be validated internally by the .NET Framework.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column.</param>
    ''' <param name="lngJobID">Value for "JobID" column.</param>
    ''' <param name="lngItemID">Value for "ItemID" column.</param>
    ''' <param name="intJobItemQty">Value for "JobItemQty" column.</param>
    ''' <param name="strJobItemSerial">Value for "JobItemSerial" column.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngJobItemID As Long, _
                             ByVal lngJobID As Long, _
                             ByVal lngItemID As Long, _
                             ByVal intJobItemQty As Integer, _
                             ByVal strJobItemSerial As String)
        ' Full-column update inside the caller's transaction. Nothing is committed or rolled back
        ' here.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim sqlCommand As SqlCommand

        Dim strSQLString As String

        Try
            ' Build the SQL string containing the UPDATE command.
            strSQLString = "UPDATE [iJobItem] SET " & _
                                    "[JobID] = @JobID, " & _
                                    "[ItemID] = @ItemID, " & _
                                    "[JobItemQty] = @JobItemQty, " & _
                                    "[JobItemSerial] = @JobItemSerial " & _
                                 "WHERE [JobItemID] = @JobItemID"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection, stTransaction)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' Same binding as the other full updates. Only the enlisted transaction differs.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                .Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                .Add("@JobItemQty", SqlDbType.Int).Value = intJobItemQty
                If strJobItemSerial Is Nothing Then
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    .Add("@JobItemSerial", SqlDbType.VarChar).Value = strJobItemSerial
                End If
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Updates a record in the "iJobItem" table using individual SqlParameter values.
    ''' </summary>
    ''' <param name="scConnection">SqlClient connection object. It must be a valid and open connection.</param>
    ''' <param name="stTransaction">SqlClient transaction object. It will be validated internally by the .NET Framework.</param>
    ''' <param name="lngJobItemID">Value for "JobItemID" column in identifying a single row.</param>
    ''' <param name="aspParams">A parameter array of SqlParameter objects. Note that only one parameter per field is allowed.</param>
    ''' <remarks>This method performs no updates to the entity object. It only updates a single record in the database.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngJobItemID As Long, _
                             ByVal ParamArray aspParams() As SqlParameter)
        ' Partial update inside the caller's transaction. A failure, including a bad parameter
        ' name, leaves stTransaction open for the caller to roll back.
        Const cstrMethNameNoPrefix As String = "Update"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim astrSqlSets As New List(Of String)
        Dim strSQLString As String

        Dim sqlCommand As SqlCommand

        Try
            ' Build the SQL text.
            For Each spNew As SqlParameter In aspParams
                If Not spNew.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spNew.ParameterName)
                End If
                ' Example: "@JobID" produces "[JobID] = @JobID". Parameters are joined in array
                ' order.
                astrSqlSets.Add("[" & spNew.ParameterName.TrimStart("@"c) & "] = " & spNew.ParameterName)
            Next

            strSQLString = "UPDATE [iJobItem] SET " & _
                                String.Join(", ", astrSqlSets.ToArray) & _
                             " WHERE [JobItemID] = @JobItemID"

            ' Create the command object, based on the SQL text.
            sqlCommand = New SqlCommand(strSQLString, scConnection, stTransaction)

            ' We add the parameter objects that are needed...otherwise, none will be added automatically.
            With sqlCommand.Parameters
                ' Any parameter objects passed here cannot also be attached to another command at
                ' the same time.
                .Add("@JobItemID", SqlDbType.BigInt).Value = lngJobItemID
                .AddRange(aspParams)
            End With

            ' Execute the command.
            sqlCommand.ExecuteNonQuery()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            Throw New System.ApplicationException(cstrMethName & ": Error updating record in table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

        End Try

    End Sub

#End Region

#End Region

#Region "without connection/transaction parameters, but internally generating connection parameters from the ConnectionString defined in ApplicationVariables"

#End Region

#End Region

#End Region

#Region "Delete methods"

#Region "with entity object"

#End Region

#Region "without entity object"

#Region "with connection/transaction parameters"

#Region "with transaction parameter"

#End Region

#End Region

#Region "without connection/transaction parameters, but internally generating connection parameters from the ConnectionString defined in ApplicationVariables"

#End Region

#End Region

#End Region

#Region "Get single data row methods"

    ''' <summary>
    ''' Gets a single data row from the "iJobItem" table.
    ''' </summary>
    ''' <returns>If a row is available, one clsDriJobItem object is returned. If no rows are available in the table, a value of null (Nothing in Visual Basic) is returned.</returns>
    ''' <remarks>If more than one record is found in the database, only the first record is returned.</remarks>
    Friend Shared Function GetDataRow() As clsDbiJobItem.clsDriJobItem
        ' Reads the whole table with no filter and keeps row 0. There is no ORDER BY, so which row
        ' counts as first is not fixed by the query.
        Const cstrMethNameNoPrefix As String = "GetDataRow"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        ' Stays Nothing when the table is empty, which is how the caller sees "no row".
        Dim ReturnDataRow As clsDbiJobItem.clsDriJobItem = Nothing

        Dim strSQLString As String

        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiDataTable As clsDbiJobItem.clsDtiJobItem

        Try
            ' Build the SQL string containing the SELECT command.
            strSQLString = "SELECT [JobItemID], " & _
                                  "[JobID], " & _
                                  "[ItemID], " & _
                                  "[JobItemQty], " & _
                                  "[JobItemSerial] " & _
                             "FROM [iJobItem]"

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, based on the SELECT SQL (in strSQLString).
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)

            ' Create the Data Adapter.
            sqlAdapter = New SqlDataAdapter(sqlCommand)

            ' Create the strongly-typed DataTable.
            dtiDataTable = New clsDbiJobItem.clsDtiJobItem()

            ' Fill the data into the DataTable using the Data Adapter.
            sqlAdapter.Fill(dtiDataTable)

            ' Is there a row available?
            If dtiDataTable.Rows.Count > 0 Then
                ' The cast relies on clsDtiJobItem producing clsDriJobItem rows. Any other row
                ' type throws InvalidCastException, which is wrapped below.
                ReturnDataRow = CType(dtiDataTable.Rows(0), clsDbiJobItem.clsDriJobItem)
            End If

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Connection, fill and cast errors all arrive as one ApplicationException with the
            ' original kept as InnerException.
            Throw New System.ApplicationException(cstrMethName & ": Error retrieving data from table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (dtiDataTable Is Nothing) Then
                dtiDataTable.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlAdapter Is Nothing) Then
                sqlAdapter.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                sqlConnection.Dispose()
            End If
        End Try

        ' Return the value to the calling procedure.
        Return ReturnDataRow

    End Function

    ''' <summary>
    ''' Gets a single data row from the "iJobItem" table.
    ''' </summary>
    ''' <param name="aspParams">A parameter array of SqlParameter objects. Each parameter refers to a column in the table.</param>
    ''' <returns>If a row is available, one clsDriJobItem object is returned. If no rows are available in the table, a value of null (Nothing in Visual Basic) is returned.</returns>
    ''' <remarks>This method assumes that a connection to the database is possible and no connection object is passed as parameter. The method internally creates the connection.</remarks>
    ''' <remarks>If more than one record is found in the database, only the first record is returned.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDbiJobItem.clsDriJobItem
        ' Filtered read. Each parameter becomes an equality test and all tests are ANDed. With no
        ' parameters it behaves like the unfiltered overload. A parameter holding DBNull matches
        ' no rows, because "= NULL" is never true under ANSI_NULLS.
        Const cstrMethNameNoPrefix As String = "GetDataRow"
        Const cstrMethName As String = "clsDbiJobItem." & cstrMethNameNoPrefix

        Dim ReturnDataRow As clsDbiJobItem.clsDriJobItem = Nothing

        Dim asWhereFields As List(Of String)
        Dim strSQLString As String

        Dim sqlConnection As SqlConnection
        Dim sqlCommand As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiDataTable As clsDbiJobItem.clsDtiJobItem

        Try
            ' Created inside Try, so even this allocation fails into the wrapped error path.
            asWhereFields = New List(Of String)

            ' Build the SQL string containing the SELECT command.
            strSQLString = "SELECT [JobItemID], " & _
                                  "[JobID], " & _
                                  "[ItemID], " & _
                                  "[JobItemQty], " & _
                                  "[JobItemSerial] " & _
                             "FROM [iJobItem]"

            ' Build the WHERE fields from the parameter names.
            For Each spNew As SqlParameter In aspParams
                ' A name without '@' would be read by SQL Server as a column name, not a
                ' placeholder.
                If Not spNew.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spNew.ParameterName)
                End If
                ' Trim removes '@' from both ends, unlike TrimStart in the Update methods. For
                ' example, "@ItemID" gives "[ItemID] = @ItemID".
                asWhereFields.Add("[" & spNew.ParameterName.Trim("@"c) & "] = " & spNew.ParameterName)
            Next

            ' Build the WHERE clause if any conditions are given.
            If asWhereFields.Count > 0 Then
                ' Example: parameters @JobID and @ItemID append " WHERE [JobID] = @JobID AND
                ' [ItemID] = @ItemID".
                strSQLString &= " WHERE " & Join(asWhereFields.ToArray, " AND ")
            End If

            ' Create the connection object.
            sqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            ' Connect to the database.
            sqlConnection.Open()

            ' Create the command object, and add the parameters, based on the SELECT SQL (in strSQLString).
            sqlCommand = New SqlCommand(strSQLString, sqlConnection)
            ' The parameter names must match the placeholders built above exactly. AddRange
            ' rejects parameter objects already held by another command.
            sqlCommand.Parameters.AddRange(aspParams)

            ' Create the Data Adapter.
            sqlAdapter = New SqlDataAdapter(sqlCommand)

            ' Create the strongly-typed DataTable.
            dtiDataTable = New clsDbiJobItem.clsDtiJobItem()

            ' Fill the data into the DataTable using the Data Adapter.
            sqlAdapter.Fill(dtiDataTable)

            ' Is there a row available?
            If dtiDataTable.Rows.Count > 0 Then
                ' Only the first matching row is returned. Any further matches are discarded with
                ' no error.
                ReturnDataRow = CType(dtiDataTable.Rows(0), clsDbiJobItem.clsDriJobItem)
            End If

            ' Close the database connection.
            sqlConnection.Close()

        Catch ex As System.Threading.ThreadAbortException
            Throw

        Catch ex As System.Exception
            ' Covers naming errors, connection failures and fill errors alike. The method name
            ' prefixes the message.
            Throw New System.ApplicationException(cstrMethName & ": Error retrieving data from table ""iJobItem"": " & ex.Message, ex)

        Finally
            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (dtiDataTable Is Nothing) Then
                dtiDataTable.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlAdapter Is Nothing) Then
                sqlAdapter.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlCommand Is Nothing) Then
                sqlCommand.Dispose()
            End If

            ' Explicitly releases unmanaged resources outside of .NET Framework control.
            If Not (sqlConnection Is Nothing) Then
                sqlConnection.Dispose()
            End If
        End Try

        ' Return the value to the calling procedure.
        Return ReturnDataRow

    End Function

#Region "with FindByPrimaryKey method"

#End Region

#End Region

#Region "Get single entity methods"

#Region "with entity object"

#End Region

#Region "without entity object"

#Region "with connection/transaction parameters"

#Region "with transaction parameter"

#End Region

#Region "with connection/transaction parameters and FindByPrimaryKey methods"

#End Region

#End Region

#Region "without connection/transaction parameters, but internally generating connection parameters from the ConnectionString defined in ApplicationVariables"

#End Region

#Region "without connection/transaction parameters and FindByPrimaryKey methods"

#End Region

#End Region

#End Region

End Class
