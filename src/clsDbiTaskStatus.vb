' Provides data access for the iTaskStatus table: inserting rows, updating them either fully or
' column by column, and reading back the first row. Each operation comes in three kinds of
' overload. The first opens and closes its own connection from
' ApplicationVariables.gConnectionString. The second runs on a connection the caller supplies and
' must already have opened. The third also enlists the command in the caller's SqlTransaction. A
' missing order or a Nothing description is written as SQL NULL. Any failure except
' ThreadAbortException is rethrown as an ApplicationException that names the method and wraps the
' original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTaskStatus


#Region " Insert Overloads "

    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Function Insert( _
     ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     ) As Guid

        ' The key column is filled from a parameter rather than by the server, and each parameter
        ' name here must match one added to the command below.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        ' The Guid is made on the client before any database work, so the same value is both
        ' written and returned and the caller needs no second query to learn the new key.
        Dim guidID As Guid = Guid.NewGuid

        ' The Try covers opening the connection as well as running the command, so connection
        ' failures also come back wrapped with this method's name.
        Try
            ' The Using disposes the connection even when an exception leaves the block, so a
            ' failed insert does not keep a connection open.
            Using cnn As New SqlConnection( _
         ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidID
                    ' An Integer? with no value becomes DBNull.Value because a parameter whose
                    ' Value is Nothing is treated by ADO.NET as not supplied rather than as SQL
                    ' NULL.
                    If Not intTaskStatusOrder.HasValue Then
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' HasValue is true here, so the underlying number is sent; for example an
                        ' order of 3 is stored as INT 3.
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                    End If
                    ' Only Nothing maps to NULL; an empty string "" is stored as an empty string,
                    ' not as NULL.
                    If strTaskStatusDescription Is Nothing Then
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' No size is given for NVarChar, so the size is taken from the length of
                        ' the value assigned.
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                    End If
                    ' The affected-row count is ignored; a constraint violation raised by the
                    ' server surfaces as an exception and is wrapped by the handler below.
                    cmd.ExecuteNonQuery()
                End Using ' cmd
                ' Disposal at End Using would also close the connection, so a path that throws
                ' before this line still releases it.
                cnn.Close()
            End Using ' cnn
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is passed through unchanged so it is not disguised as a data error.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, so the underlying server error
            ' number and message remain available to the caller.
            Throw New ApplicationException("clsDbiTaskStatus.Insert: " _
             & "Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

        ' The Guid is returned only after the insert succeeded; on any failure the caller receives
        ' the exception instead of a key.
        Return guidID

    End Function


    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Sub Insert( _
     ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' Same statement as the generating overload, but the key comes from the caller, who then
        ' knows the ID before the row exists.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        Try
            Using cnn As New SqlConnection( _
         ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The caller's Guid is written as given; nothing here checks for Guid.Empty or
                    ' for an ID already in use.
                    cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                    If Not intTaskStatusOrder.HasValue Then
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                    End If
                    If strTaskStatusDescription Is Nothing Then
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                    End If
                    cmd.ExecuteNonQuery()
                End Using ' cmd
                cnn.Close()
            End Using ' cnn
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Insert: Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Function Insert( _
     ByVal scConnection As SqlConnection _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     ) As Guid

        ' This overload neither opens nor closes scConnection, so the caller owns its state and
        ' can run several calls over one open connection.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        ' The key is generated here exactly as in the self-connecting overload, so both return the
        ' same kind of value.
        Dim guidID As Guid = Guid.NewGuid

        Try

            ' The connection must already be open before this call. If it has a pending local
            ' transaction, ExecuteNonQuery fails because this command is not enlisted; use the
            ' transaction overload in that case.
            Using cmd As New SqlCommand( _
         strSQL, scConnection)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Insert: " _
             & "Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

        ' The connection is left open for the caller after the insert.
        Return guidID

    End Function


    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Sub Insert( _
     ByVal scConnection As SqlConnection _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' Combines a caller-supplied connection with a caller-supplied key; connection state is
        ' left entirely to the caller.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        Try

            ' The command is bound to the caller's open connection, and nothing here closes it
            ' afterwards.
            Using cmd As New SqlCommand( _
         strSQL, scConnection)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Insert: Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Function Insert( _
     ByVal scConnection As SqlConnection _
       , ByVal stTransaction As SqlTransaction _
       , ByVal intTaskStatusOrder As Integer? _
       , ByVal strTaskStatusDescription As String _
     ) As Guid

        ' This overload runs inside the caller's transaction so that the insert commits or rolls
        ' back together with the caller's other work.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        ' If the caller later rolls back stTransaction, this Guid is still returned but refers to
        ' no stored row.
        Dim guidID As Guid = Guid.NewGuid

        Try

            ' stTransaction must belong to scConnection; the row becomes permanent only when the
            ' caller commits.
            Using cmd As New SqlCommand( _
         strSQL, scConnection, stTransaction)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Insert: " _
             & "Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

        ' The returned key is usable within the same transaction before commit, for example to
        ' insert dependent rows.
        Return guidID

    End Function


    ''' <summary>
    ''' Create a new record in the database.
    ''' </summary>
    Friend Shared Sub Insert( _
     ByVal scConnection As SqlConnection _
      , ByVal stTransaction As SqlTransaction _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' The transactional form with a caller-supplied key, so the caller can link rows in one
        ' unit of work using IDs it chose in advance.
        Const strSQL As String _
            = "INSERT INTO [iTaskStatus] ([iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription]) VALUES (@iTaskStatusID, @TaskStatusOrder, @TaskStatusDescription)"

        Try

            ' Passing the transaction to the command is required when the connection has a pending
            ' transaction; the caller decides whether to commit or roll back.
            Using cmd As New SqlCommand( _
         strSQL, scConnection, stTransaction)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Insert: Error inserting record to table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub

#End Region
#Region " Update Overloads "

    ''' <summary>
    ''' Update the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' Both columns are always overwritten, so passing Nothing or an empty Integer? clears that
        ' column to NULL. The ParamArray overload changes only chosen columns.
        Const strSQL As String _
            = "UPDATE [iTaskStatus] SET [TaskStatusOrder] = @TaskStatusOrder, [TaskStatusDescription] = @TaskStatusDescription WHERE [iTaskStatusID] = @iTaskStatusID"

        Try
            Using cnn As New SqlConnection( _
         ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The WHERE clause matches on this ID; if no row has it, zero rows are
                    ' affected and no error is raised.
                    cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                    If Not intTaskStatusOrder.HasValue Then
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                    End If
                    If strTaskStatusDescription Is Nothing Then
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                    End If
                    ' The row count is not checked, so a missing record goes unreported.
                    cmd.ExecuteNonQuery()
                End Using ' cmd
                cnn.Close()
            End Using ' cnn
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The prefix names this method so the caller can tell which update failed.
            Throw New ApplicationException("clsDbiTaskStatus.Update: Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update any combination of fields in the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal guidiTaskStatusID As Guid _
     , ByVal ParamArray aspParams As SqlParameter())

        ' Builds one "[column] = @param" fragment per supplied parameter, so each parameter name
        ' must equal a column name with "@" in front.
        Dim strParamList As New List(Of String)
        For Each sp As SqlParameter In aspParams
            ' This check runs before the Try, so a badly named parameter throws this
            ' ApplicationException directly, without the Update prefix.
            If Not sp.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. " _
                   & "Parameter: " + sp.ParameterName)
            End If
            ' Example: a parameter named "@TaskStatusOrder" yields "[TaskStatusOrder] =
            ' @TaskStatusOrder".
            strParamList.Add("[" + sp.ParameterName.TrimStart("@"c) _
             + "] = " + sp.ParameterName)
        Next ' sp
        ' With @TaskStatusOrder and @TaskStatusDescription the result is "UPDATE [iTaskStatus] SET
        ' [TaskStatusOrder] = @TaskStatusOrder, [TaskStatusDescription] = @TaskStatusDescription
        ' WHERE [iTaskStatusID] = @iTaskStatusID". With no parameters the SET list is empty, the
        ' server rejects the statement, and the error comes back wrapped.
        Dim strSQL As String _
         = "UPDATE [iTaskStatus] SET " + String.Join(", ", strParamList.ToArray) _
           & " WHERE [iTaskStatusID] = @iTaskStatusID"

        Try
            Using cnn As New SqlConnection( _
           ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The key parameter is added by the method itself, so callers pass only the
                    ' columns to change.
                    cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                    ' The caller's SqlParameter objects are added as they are, so each must carry
                    ' its own type and value, with DBNull.Value where NULL is wanted. A
                    ' SqlParameter already held by another command's collection cannot be added
                    ' again.
                    cmd.Parameters.AddRange(aspParams)
                    cmd.ExecuteNonQuery()
                End Using ' cmd
                cnn.Close()
            End Using ' cnn
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Update: Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Update the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal scConnection As SqlConnection _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' Full update on a caller-supplied open connection; the connection is not opened or closed
        ' here.
        Const strSQL As String _
            = "UPDATE [iTaskStatus] SET [TaskStatusOrder] = @TaskStatusOrder, [TaskStatusDescription] = @TaskStatusDescription WHERE [iTaskStatusID] = @iTaskStatusID"

        Try

            ' The caller must have opened scConnection; it stays open after this update.
            Using cmd As New SqlCommand( _
         strSQL, scConnection)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Update: " _
             & "Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update any combination of fields in the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal scConnection As SqlConnection _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal ParamArray aspParams As SqlParameter())

        ' Same SET-list construction as the self-connecting partial update, applied on the
        ' caller's connection.
        Dim strParamList As New List(Of String)
        For Each sp As SqlParameter In aspParams
            ' A name without a leading "@" is rejected before any SQL is built or run.
            If Not sp.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. " _
                   & "Parameter: " + sp.ParameterName)
            End If
            ' The "@" is stripped and the rest is bracketed as the column name, so the fragment's
            ' left side is the column and its right side is the parameter.
            strParamList.Add("[" + sp.ParameterName.TrimStart("@"c) _
             + "] = " + sp.ParameterName)
        Next ' sp
        ' The key parameter @iTaskStatusID is added separately below and should not also be passed
        ' in aspParams.
        Dim strSQL As String _
         = "UPDATE [iTaskStatus] SET " + String.Join(", ", strParamList.ToArray) _
           & " WHERE [iTaskStatusID] = @iTaskStatusID"

        Try

            ' Runs on the caller's open connection and leaves it open.
            Using cmd As New SqlCommand( _
         strSQL, scConnection)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                cmd.Parameters.AddRange(aspParams)
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Update: Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Update the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal scConnection As SqlConnection _
       , ByVal stTransaction As SqlTransaction _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal intTaskStatusOrder As Integer? _
      , ByVal strTaskStatusDescription As String _
     )

        ' Full update inside the caller's transaction; both columns are overwritten, and a
        ' rollback restores their earlier values.
        Const strSQL As String _
            = "UPDATE [iTaskStatus] SET [TaskStatusOrder] = @TaskStatusOrder, [TaskStatusDescription] = @TaskStatusDescription WHERE [iTaskStatusID] = @iTaskStatusID"

        Try

            ' The command is enlisted in stTransaction, which must belong to scConnection.
            Using cmd As New SqlCommand( _
         strSQL, scConnection, stTransaction)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                If Not intTaskStatusOrder.HasValue Then
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusOrder", SqlDbType.Int).Value = intTaskStatusOrder
                End If
                If strTaskStatusDescription Is Nothing Then
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@TaskStatusDescription", SqlDbType.NVarChar).Value = strTaskStatusDescription
                End If
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Update: " _
             & "Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update any combination of fields in the database record.
    ''' </summary>
    Friend Shared Sub Update( _
     ByVal scConnection As SqlConnection _
       , ByVal stTransaction As SqlTransaction _
      , ByVal guidiTaskStatusID As Guid _
      , ByVal ParamArray aspParams As SqlParameter())

        ' Partial update inside the caller's transaction, using the same name-to-column rule as
        ' the other partial updates.
        Dim strParamList As New List(Of String)
        For Each sp As SqlParameter In aspParams
            ' Validation happens before the Try, so this error is not wrapped with the Update
            ' prefix.
            If Not sp.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. " _
                   & "Parameter: " + sp.ParameterName)
            End If
            strParamList.Add("[" + sp.ParameterName.TrimStart("@"c) _
             + "] = " + sp.ParameterName)
        Next ' sp
        ' Example: a single @TaskStatusDescription parameter gives "UPDATE [iTaskStatus] SET
        ' [TaskStatusDescription] = @TaskStatusDescription WHERE [iTaskStatusID] =
        ' @iTaskStatusID".
        Dim strSQL As String _
         = "UPDATE [iTaskStatus] SET " + String.Join(", ", strParamList.ToArray) _
           & " WHERE [iTaskStatusID] = @iTaskStatusID"

        Try

            ' Commit or rollback of this change is left to the caller that owns stTransaction.
            Using cmd As New SqlCommand( _
         strSQL, scConnection, stTransaction)
                cmd.Parameters.Add("@iTaskStatusID", SqlDbType.UniqueIdentifier).Value = guidiTaskStatusID
                cmd.Parameters.AddRange(aspParams)
                cmd.ExecuteNonQuery()
            End Using ' cmd
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.Update: Error updating record in table ""iTaskStatus"": " + ex.Message, ex)
        End Try

    End Sub

#End Region
#Region " Get Data Row "

    ''' <summary>
    ''' Return the data record as a data row.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDbiTaskStatus.clsDriTaskStatus

        ' Stays Nothing when the table has no rows, and is returned that way.
        Dim dri As clsDbiTaskStatus.clsDriTaskStatus = Nothing

        ' There is no WHERE or ORDER BY, so the whole table is read and which row comes first
        ' depends on the order the server returns.
        Const strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

        Try
            Using cnn As New SqlConnection( _
         ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using da As New SqlDataAdapter(cmd)
                        ' The typed table gives the adapter the column schema into which to load
                        ' the rows.
                        Using dti As New clsDbiTaskStatus.clsDtiTaskStatus
                            ' Fill loads every row of the table, although only the first is kept.
                            da.Fill(dti)
                            ' The row-count check avoids indexing an empty table.
                            If dti.Rows.Count > 0 Then
                                ' The first row is cast to the typed row class so callers get
                                ' typed column access.
                                dri = CType(dti.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                            End If
                        End Using ' dti
                    End Using ' da
                End Using ' cmd
                cnn.Close()
            End Using ' cnn

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTaskStatus.GetDataRow: " _
             & "Error retrieving data from table ""iTaskStatus"": " + ex.Message, ex)
        End Try

        ' Callers must handle a Nothing result, which means the table was empty.
        Return dri

    End Function

#End Region

End Class
