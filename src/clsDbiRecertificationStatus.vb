' Reads and writes rows of the iRecertificationStatus table, which holds a status text, an order
' number and an active flag, keyed by a GUID. Insert and Update each come in overloads that differ
' in connection handling: some open and close their own connection from
' ApplicationVariables.gConnectionString, some run on a connection the caller supplies, and some
' also enlist the caller's transaction. The ParamArray overloads of Update and GetDataRow build
' their SET or WHERE list from the parameter names the caller passes. Every method rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException whose
' message names the method and the table.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertificationStatus
    ''' <summary>
    ''' Inserts one row under a newly generated key and returns that key, so the caller gets the ID
    ''' without querying for it again.
    ''' </summary>
    Friend Shared Function Insert(ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean) As Guid

        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"
            ' The key is created on the client before the insert, so the value returned below is
            ' exactly the one stored.
            Dim gudRecertificationStatusID As Guid = Guid.NewGuid()

            ' This overload owns its connection: it opens one from the shared connection string
            ' and the Using block disposes it even when the insert fails.
            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()

                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    ' Each parameter is added with an explicit SQL type and matched by name to a
                    ' placeholder in the statement. NVarChar is given no size, so the size comes
                    ' from the string's length.
                    With cmdDbCommand.Parameters
                        .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = gudRecertificationStatusID
                        .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                        .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                        .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                    End With

                    ' The count of affected rows is ignored, because the insert either adds
                    ' exactly one row or throws.
                    cmdDbCommand.ExecuteNonQuery()
                End Using
                ' The explicit Close comes before End Using, which would also close the connection
                ' when it disposes it.
                conDbConnection.Close()
            End Using

            ' The key is returned only after ExecuteNonQuery has completed without an exception.
            Return gudRecertificationStatusID

        Catch eThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not hidden inside the
            ' ApplicationException below.
            Throw
        Catch eException As System.Exception
            ' The original exception is kept as InnerException, and its message is appended after
            ' the method and table name so the server's error text stays visible.
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Same as the first Insert, but the caller supplies the key. Reusing an existing key makes the
    ''' server reject the row if the column is the table's primary key, and that failure comes back
    ''' wrapped as an ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)

        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"

            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()

                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    With cmdDbCommand.Parameters
                        .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                        .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                        .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                        .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                    End With

                    cmdDbCommand.ExecuteNonQuery()
                End Using
                conDbConnection.Close()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the insert on the caller's connection. ADO.NET requires that connection to be open
    ''' already, and this method neither opens nor closes it, so the caller can make several calls
    ''' on one connection.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean) As Guid
        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"
            Dim gudRecertificationStatusID As Guid = Guid.NewGuid()

            ' Only the command is disposed here; the connection stays with the caller.
            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = gudRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using

            ' Returns the key that this method generated, the same value that was sent as
            ' @RecertificationStatusID.
            Return gudRecertificationStatusID

        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Caller's connection and caller's key. As with the other connection overloads, the connection
    ''' must already be open.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)
        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"

            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the insert inside the caller's transaction and returns the new key. The row becomes
    ''' permanent only when the caller commits; after a rollback the returned key refers to nothing.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean) As Guid
        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"
            Dim gudRecertificationStatusID As Guid = Guid.NewGuid()

            ' Passing the transaction to the command enlists it. SqlClient refuses to run a
            ' command without the transaction on a connection that has one pending.
            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = gudRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using

            Return gudRecertificationStatusID
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Transactional insert with a key the caller supplies; the caller decides when to commit or
    ''' roll back.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)
        Try
            Const strSQLStatement As String = "INSERT INTO [iRecertificationStatus] ([RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive]) VALUES (@RecertificationStatusID, @RecertificationStatus, @RecertificationStatusOrder, @RecertificationStatusIsActive)"

            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Insert: Error inserting record to table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites all three data columns of the row whose key matches, using its own connection.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)
        Try
            ' If no row has this key, the statement affects zero rows and completes without an
            ' error. The result of ExecuteNonQuery is not checked, so the caller is not told.
            Const strSQLStatement As String = "UPDATE [iRecertificationStatus] SET [RecertificationStatus] = @RecertificationStatus, [RecertificationStatusOrder] = @RecertificationStatusOrder, [RecertificationStatusIsActive] = @RecertificationStatusIsActive WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()

                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    With cmdDbCommand.Parameters
                        .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                        .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                        .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                        .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                    End With

                    cmdDbCommand.ExecuteNonQuery()
                End Using
                conDbConnection.Close()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update. Each parameter passed becomes a column assignment, so only the named columns
    ''' change, and the parameter name, minus its "@", must equal a column name in the table.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidRecertificationStatusID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim listParameters As New List(Of String)

        Try
            ' Builds one "column = @parameter" fragment per parameter, in the order the parameters
            ' were passed.
            For Each sParameter As SqlParameter In aspParams
                ' The name is used both as the column name and as the placeholder, so it has to
                ' begin with "@". This exception is raised inside the Try, so the Catch below
                ' wraps it again with the method prefix.
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParameter.ParameterName)
                End If
                ' TrimStart removes only the leading "@" characters. For example, a parameter
                ' named "@RecertificationStatusOrder" produces "[RecertificationStatusOrder] =
                ' @RecertificationStatusOrder".
                listParameters.Add("[" & sParameter.ParameterName.TrimStart("@"c) & "] = " & sParameter.ParameterName)
            Next sParameter

            ' Fragments are joined with commas, so two parameters give "SET [A] = @A, [B] = @B".
            ' With no parameters the SET list is empty, the server rejects the statement, and the
            ' error arrives wrapped as an ApplicationException.
            Dim strSQLStatement As String = "UPDATE [iRecertificationStatus] SET " & String.Join(", ", listParameters.ToArray()) & " WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()
                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    ' The key parameter is added by this method and always targets the WHERE
                    ' clause; the caller's parameters fill only the SET list.
                    cmdDbCommand.Parameters.Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                    ' The caller's own SqlParameter objects are attached to this command, so their
                    ' types and values are used exactly as the caller set them.
                    cmdDbCommand.Parameters.AddRange(aspParams)

                    cmdDbCommand.ExecuteNonQuery()
                End Using
                conDbConnection.Close()
            End Using

        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Full update on the caller's connection, which must already be open; the connection is left
    ''' open afterwards.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)
        Try
            Const strSQLStatement As String = "UPDATE [iRecertificationStatus] SET [RecertificationStatus] = @RecertificationStatus, [RecertificationStatusOrder] = @RecertificationStatusOrder, [RecertificationStatusIsActive] = @RecertificationStatusIsActive WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update on the caller's connection. It builds the SET list the same way as the
    ''' ParamArray overload above and has the same rule that every name starts with "@".
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidRecertificationStatusID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim listParameters As New List(Of String)

        Try
            For Each sParameter As SqlParameter In aspParams
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParameter.ParameterName)
                End If
                listParameters.Add("[" & sParameter.ParameterName.TrimStart("@"c) & "] = " & sParameter.ParameterName)
            Next sParameter

            ' The same empty-list case applies: with no parameters the statement is invalid and
            ' the call throws.
            Dim strSQLStatement As String = "UPDATE [iRecertificationStatus] SET " & String.Join(", ", listParameters.ToArray()) & " WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection)
                cmdDbCommand.Parameters.Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                cmdDbCommand.Parameters.AddRange(aspParams)

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Full update inside the caller's transaction. The changed values become permanent only when
    ''' the caller commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationStatusID As Guid, ByVal strRecertificationStatus As String, ByVal intRecertificationStatusOrder As Integer, ByVal blnRecertificationStatusIsActive As Boolean)
        Try
            Const strSQLStatement As String = "UPDATE [iRecertificationStatus] SET [RecertificationStatus] = @RecertificationStatus, [RecertificationStatusOrder] = @RecertificationStatusOrder, [RecertificationStatusIsActive] = @RecertificationStatusIsActive WHERE [RecertificationStatusID] = @RecertificationStatusID"

            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                With cmdDbCommand.Parameters
                    .Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                    .Add("@RecertificationStatus", SqlDbType.NVarChar).Value = strRecertificationStatus
                    .Add("@RecertificationStatusOrder", SqlDbType.Int).Value = intRecertificationStatusOrder
                    .Add("@RecertificationStatusIsActive", SqlDbType.Bit).Value = blnRecertificationStatusIsActive
                End With

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Partial update inside the caller's transaction. The SET list is built from the parameter
    ''' names as in the other ParamArray overloads.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidRecertificationStatusID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
        Dim listParameters As New List(Of String)

        Try
            For Each sParameter As SqlParameter In aspParams
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParameter.ParameterName)
                End If
                listParameters.Add("[" & sParameter.ParameterName.TrimStart("@"c) & "] = " & sParameter.ParameterName)
            Next sParameter

            Dim strSQLStatement As String = "UPDATE [iRecertificationStatus] SET " & String.Join(", ", listParameters.ToArray()) & " WHERE [RecertificationStatusID] = @RecertificationStatusID"

            ' The transaction is attached to the command because the connection may have a pending
            ' transaction, which SqlClient requires every command on it to use.
            Using cmdDbCommand As New SqlCommand(strSQLStatement, scConnection, stTransaction)
                cmdDbCommand.Parameters.Add("@RecertificationStatusID", SqlDbType.UniqueIdentifier).Value = guidRecertificationStatusID
                cmdDbCommand.Parameters.AddRange(aspParams)

                cmdDbCommand.ExecuteNonQuery()
            End Using
        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New ApplicationException("clsDbiRecertificationStatus.Update: Error updating record in table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first row of the table, or Nothing when the table is empty, as a
    ''' clsDriRecertificationStatus.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriRecertificationStatus

        Dim drData As clsDriRecertificationStatus = Nothing

        Try
            ' The query has no WHERE or ORDER BY, so the row returned is whichever one the server
            ' yields first.
            Const strSQLStatement As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"

            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()

                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    Using sdaDataAdapter As New SqlDataAdapter(cmdDbCommand)
                        Using dtData As New clsDtiRecertificationStatus()
                            ' The adapter opens nothing itself here because the connection is
                            ' already open; it fills the table with every row of the result.
                            sdaDataAdapter.Fill(dtData)
                            ' An empty result leaves drData as Nothing, so callers must check for
                            ' Nothing before using the row.
                            If dtData.Rows.Count > 0 Then
                                ' The cast relies on the table created above producing rows of
                                ' type clsDriRecertificationStatus.
                                drData = CType(dtData.Rows(0), clsDriRecertificationStatus)
                            End If
                        End Using
                    End Using
                End Using
                conDbConnection.Close()
            End Using

            Return drData

        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            Throw New System.ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row that matches every parameter passed, or Nothing if no row matches.
    ''' Each parameter is an equality test on the column with the same name as the parameter, minus
    ''' its "@".
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertificationStatus

        Dim drData As clsDriRecertificationStatus = Nothing

        Try
            Dim listParameters As New List(Of String)

            ' The base query is widened into a filter below only if at least one parameter is
            ' given.
            Dim strSQLStatement As String = "SELECT [RecertificationStatusID], [RecertificationStatus], [RecertificationStatusOrder], [RecertificationStatusIsActive] FROM [iRecertificationStatus]"

            For Each sParameter As SqlParameter In aspParams
                If Not sParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sParameter.ParameterName)
                End If
                ' Unlike Update, this uses Trim, which strips "@" from both ends of the name. For
                ' example, "@RecertificationStatus" gives "[RecertificationStatus] =
                ' @RecertificationStatus".
                listParameters.Add("[" & sParameter.ParameterName.Trim("@"c) & "] = " & sParameter.ParameterName)
            Next sParameter

            ' With no parameters no WHERE clause is added, and the method behaves like the
            ' parameterless GetDataRow.
            If listParameters.Count > 0 Then
                ' Conditions are combined with AND, so two parameters give "WHERE [A] = @A AND [B]
                ' = @B". A parameter whose value is DBNull compares with "= NULL", which under SQL
                ' Server's default null handling matches no row.
                strSQLStatement &= " WHERE " & _
                    Join(listParameters.ToArray(), " AND ")
            End If

            Using conDbConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                conDbConnection.Open()

                Using cmdDbCommand As New SqlCommand(strSQLStatement, conDbConnection)
                    ' The caller's parameter objects supply the values for the placeholders built
                    ' above, matched by name.
                    cmdDbCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(cmdDbCommand)
                        Using dtData As New clsDtiRecertificationStatus
                            sdaDataAdapter.Fill(dtData)
                            If dtData.Rows.Count > 0 Then
                                ' Even if several rows match, only the first one returned is used;
                                ' with no ORDER BY, which one that is depends on the server.
                                drData = CType(dtData.Rows(0), clsDriRecertificationStatus)
                            End If
                        End Using
                    End Using
                End Using

                conDbConnection.Close()
            End Using

            ' Nothing here means no row matched the filter.
            Return drData

        Catch eThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch eException As System.Exception
            ' Errors include the name check failing, a column that does not exist, and connection
            ' problems; each is reported through this one wrapped exception.
            Throw New System.ApplicationException("clsDbiRecertificationStatus.GetDataRow: Error retrieving data from table ""iRecertificationStatus"": " + eException.Message, eException)
        End Try
    End Function

End Class
