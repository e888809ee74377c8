' Wraps the iTimeSheetAction table in shared insert, update and single-row select calls, each
' built from an ADO.NET SqlCommand. Every operation has overloads that either open their own
' connection from gConnectionString, run on a connection the caller has already opened, or run on
' that connection inside the caller's SqlTransaction, so several calls can share one unit of work.
' Insert functions make the row key with Guid.NewGuid and return it, while insert subs take the
' key from the caller. Update overloads either set both text columns or build the SET list from
' SqlParameter objects the caller supplies. Any failure other than a thread abort is rethrown as
' an ApplicationException naming the method and table, with the original error kept as the inner
' exception.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTimeSheetAction

#Region " iTimeSheetAction Insert Methods "

    ''' <summary>
    ''' Inserts one row on a connection it opens and closes itself, and returns the new key. Because
    ''' the key is made here, two calls with the same code and description each get their own key,
    ''' and both are sent to the server.
    ''' </summary>
    Friend Shared Function Insert(ByVal strTimeSheetActionCode As String, ByVal strTimeSheetActionDescription As String) As Guid

        Try

            ' All three columns are listed, so the key column is always written with the value
            ' generated below rather than left to the server.
            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"
            ' The key exists before the insert, but it is only returned after ExecuteNonQuery
            ' succeeds. If the insert throws, control leaves before the Return, so a caller never
            ' receives the key of a row that was not written.
            Dim guidTimeSheetActionID As Guid = Guid.NewGuid

            ' Using disposes the connection on every exit path, including exceptions, so it is
            ' released even when the insert fails.
            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    ' Nothing is mapped to DBNull.Value because ADO.NET treats a parameter whose
                    ' Value is Nothing as not supplied, and the server then rejects the statement.
                    ' With DBNull the column is stored as SQL NULL. An empty string is not
                    ' converted and is stored as an empty string.
                    If strTimeSheetActionCode Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                    End If
                    ' Same Nothing-to-NULL rule as for the code. NVarChar is given without a size,
                    ' so the provider sizes the parameter from the value's length.
                    If strTimeSheetActionDescription Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                    End If
                    ' The affected-row count returned by ExecuteNonQuery is discarded; success is
                    ' judged only by the absence of an exception.
                    scCommand.ExecuteNonQuery()

                End Using
                ' Closing here releases the connection as soon as the work is done. If an earlier
                ' step throws, the enclosing Using still disposes it.
                scConnection.Close()

            End Using

            Return guidTimeSheetActionID

        Catch oExcept As System.Threading.ThreadAbortException

            ' The thread abort is rethrown untouched so the general handler below does not wrap
            ' it. Catch order matters: ThreadAbortException also derives from System.Exception,
            ' and the first matching Catch wins.
            Throw

        Catch oExcept As System.Exception

            ' Connection, syntax and constraint errors all become an ApplicationException whose
            ' message starts with the method and table name. The original exception is kept as
            ' InnerException, so callers can still inspect the SqlException.
            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Function

    ''' <summary>
    ''' Same self-contained insert, but the key comes from the caller and nothing is returned. No
    ''' check is made here on whether that key is already in use.
    ''' </summary>
    Friend Shared Sub Insert(ByVal guidTimeSheetActionID As Guid, _
     ByVal strTimeSheetActionCode As String, ByVal strTimeSheetActionDescription As String)

        Try

            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' The caller's key is written as given; the generated-key path of the function
                    ' overloads is not involved.
                    scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    If strTimeSheetActionCode Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                    End If
                    If strTimeSheetActionDescription Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                    End If
                    scCommand.ExecuteNonQuery()

                End Using
                scConnection.Close()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Inserts on a connection the caller owns and must already have opened; this method neither
    ''' opens nor closes it, so several calls can reuse one connection. On a closed connection
    ''' ExecuteNonQuery throws, and that error is wrapped like any other.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strTimeSheetActionCode As String, _
     ByVal strTimeSheetActionDescription As String) As Guid

        Try

            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"
            Dim guidTimeSheetActionID As Guid = Guid.NewGuid

            ' No transaction is attached. SqlCommand refuses to execute on a connection with a
            ' pending local transaction unless its Transaction is set, so such callers need the
            ' overloads taking stTransaction.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                scCommand.ExecuteNonQuery()

            End Using

            ' The key is returned only after the insert has run without an exception.
            Return guidTimeSheetActionID

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Function

    ''' <summary>
    ''' Caller-owned connection with a caller-supplied key; the connection's open state is left
    ''' exactly as it was.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidTimeSheetActionID As Guid, _
     ByVal strTimeSheetActionCode As String, ByVal strTimeSheetActionDescription As String)

        Try

            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"

            ' Only the command is disposed at End Using; the connection stays open and remains the
            ' caller's to close.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Makes the insert part of stTransaction, so the row is undone if the caller rolls back and
    ''' kept only when the caller commits. The returned key is therefore meaningful only after a
    ''' commit.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
     ByVal strTimeSheetActionCode As String, ByVal strTimeSheetActionDescription As String) As Guid

        Try

            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"
            Dim guidTimeSheetActionID As Guid = Guid.NewGuid

            ' Passing the transaction to the constructor sets the command's Transaction.
            ' stTransaction must belong to scConnection and still be active, or SqlCommand throws
            ' at execution.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                scCommand.ExecuteNonQuery()

            End Using

            Return guidTimeSheetActionID

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            ' Wrapping the error does not roll anything back; commit or rollback stays entirely
            ' with the caller.
            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Function

    ''' <summary>
    ''' Transactional insert with a caller-supplied key, for callers that need the key before the
    ''' row is written.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
     ByVal guidTimeSheetActionID As Guid, ByVal strTimeSheetActionCode As String, _
     ByVal strTimeSheetActionDescription As String)

        Try

            Const strSQL As String = "INSERT INTO [iTimeSheetAction] ([TimeSheetActionID], " & _
                    "[TimeSheetActionCode], [TimeSheetActionDescription]) " & _
                    "VALUES (@TimeSheetActionID, @TimeSheetActionCode, @TimeSheetActionDescription)"

            ' Same rule: stTransaction must be a live transaction on scConnection.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Insert: Error inserting record to table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub

#End Region

#Region " iTimeSheetAction Update Methods "

    ''' <summary>
    ''' Overwrites both text columns of the row with the given key on a connection it manages
    ''' itself. Passing Nothing for either argument sets that column to NULL rather than leaving it
    ''' unchanged. To change one column only, use the ParamArray overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal guidTimeSheetActionID As Guid, ByVal strTimeSheetActionCode As String, _
     ByVal strTimeSheetActionDescription As String)

        Try

            ' Only rows whose key equals @TimeSheetActionID are touched; the key itself is never
            ' changed.
            Const strSQL As String = "UPDATE [iTimeSheetAction] SET [TimeSheetActionCode] = @TimeSheetActionCode, " & _
                    "[TimeSheetActionDescription] = @TimeSheetActionDescription WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    If strTimeSheetActionCode Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                    End If
                    If strTimeSheetActionDescription Is Nothing Then
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                    End If
                    ' If no row has the key, zero rows are affected. Since the count is discarded,
                    ' the method returns normally and a missing row is not reported.
                    scCommand.ExecuteNonQuery()

                End Using
                scConnection.Close()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    Friend Shared Sub Update(ByVal guidTimeSheetActionID As Guid, ByVal ParamArray aspParams As SqlParameter())

        ' Holds one "[column] = @parameter" fragment per supplied parameter, in the order given.
        Dim listSetFields As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams

                ' A name without a leading @ is rejected before any SQL is sent. This throw
                ' happens inside the Try, so it reaches the caller wrapped by the general handler
                ' with the method prefix.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' TrimStart removes every leading @. A name like @@X would therefore target column
                ' [X] while referring to parameter @@X.
                listSetFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With an empty ParamArray the list is empty and the statement reads "SET  WHERE",
            ' which the server rejects. That failure comes back as an ApplicationException.
            Dim strSQL As String = "UPDATE [iTimeSheetAction] SET " & String.Join(", ", listSetFields.ToArray) & " WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                    ' The caller's own SqlParameter objects are added, and their values are sent
                    ' exactly as set, so NULL must be given as DBNull.Value. A SqlParameter can
                    ' belong to only one collection, so these objects cannot be added to another
                    ' command without first being removed.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()

                End Using
                scConnection.Close()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Full two-column update on a connection the caller has opened. Nothing still means NULL.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidTimeSheetActionID As Guid, _
     ByVal strTimeSheetActionCode As String, ByVal strTimeSheetActionDescription As String)

        Try

            Const strSQL As String = "UPDATE [iTimeSheetAction] SET [TimeSheetActionCode] = @TimeSheetActionCode, " & _
                    "[TimeSheetActionDescription] = @TimeSheetActionDescription WHERE [TimeSheetActionID] = @TimeSheetActionID"

            ' Only the command is disposed at End Using; the caller's connection stays open.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                ' A key that matches no row still completes without error.
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Partial update on a caller-opened connection. Its naming rules and empty-list behaviour are
    ''' the same as the self-connecting ParamArray overload.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
     ByVal guidTimeSheetActionID As Guid, ByVal ParamArray aspParams As SqlParameter())

        Dim listSetFields As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Brackets around the derived column name let names that clash with SQL keywords
                ' still be used.
                listSetFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' Only the SET list varies between calls; the WHERE clause always targets the key
            ' parameter added below.
            Dim strSQL As String = "UPDATE [iTimeSheetAction] SET " & String.Join(", ", listSetFields.ToArray) & " WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Full two-column update enlisted in stTransaction. It takes effect only if the caller
    ''' commits.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
     ByVal guidTimeSheetActionID As Guid, ByVal strTimeSheetActionCode As String, _
     ByVal strTimeSheetActionDescription As String)

        Try

            Const strSQL As String = "UPDATE [iTimeSheetAction] SET [TimeSheetActionCode] = @TimeSheetActionCode, " & _
                    "[TimeSheetActionDescription] = @TimeSheetActionDescription WHERE [TimeSheetActionID] = @TimeSheetActionID"

            ' stTransaction must be active on scConnection, otherwise execution throws and the
            ' error is wrapped.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                If strTimeSheetActionCode Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionCode", SqlDbType.NVarChar).Value = strTimeSheetActionCode
                End If
                If strTimeSheetActionDescription Is Nothing Then
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@TimeSheetActionDescription", SqlDbType.NVarChar).Value = strTimeSheetActionDescription
                End If
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub


    ''' <summary>
    ''' Partial update enlisted in stTransaction, combining the caller-built SET list with the
    ''' caller's unit of work.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
     ByVal guidTimeSheetActionID As Guid, ByVal ParamArray aspParams As SqlParameter())

        Dim listSetFields As New List(Of String)

        Try

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                listSetFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With parameters @TimeSheetActionCode and @TimeSheetActionDescription this yields
            ' "UPDATE [iTimeSheetAction] SET [TimeSheetActionCode] = @TimeSheetActionCode,
            ' [TimeSheetActionDescription] = @TimeSheetActionDescription WHERE [TimeSheetActionID]
            ' = @TimeSheetActionID".
            Dim strSQL As String = "UPDATE [iTimeSheetAction] SET " & String.Join(", ", listSetFields.ToArray) & " WHERE [TimeSheetActionID] = @TimeSheetActionID"

            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                scCommand.Parameters.Add("@TimeSheetActionID", SqlDbType.UniqueIdentifier).Value = guidTimeSheetActionID
                ' The caller's parameters join the key parameter in one collection; the ownership
                ' rule described for the other ParamArray overloads applies here too.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.Update: Error updating record in table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

    End Sub

#End Region

#Region " iTimeSheetAction Select Methods "

    ''' <summary>
    ''' Reads the whole table into a clsDtiTimeSheetAction and returns its first row as a
    ''' clsDriTimeSheetAction, or Nothing when the table is empty. The query has no WHERE or ORDER
    ''' BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriTimeSheetAction

        ' Starts as Nothing, which is what the caller gets when no row is read.
        Dim driTimeSheetAction As clsDriTimeSheetAction = Nothing

        Try

            Const strSQL As String = "SELECT [TimeSheetActionID], [TimeSheetActionCode], " & _
                    "[TimeSheetActionDescription] FROM [iTimeSheetAction]"

            Using scConnection As New SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    Using sdaAdapter As New SqlDataAdapter(scCommand)

                        Using dtiTimeSheetAction As New clsDtiTimeSheetAction

                            ' Fill loads every row of the table, even though only the first is
                            ' kept, so the work grows with the table's size.
                            sdaAdapter.Fill(dtiTimeSheetAction)
                            ' The count check keeps Rows(0) from throwing on an empty table.
                            ' DirectCast succeeds only if the typed table creates its rows as
                            ' clsDriTimeSheetAction.
                            If dtiTimeSheetAction.Rows.Count > 0 Then driTimeSheetAction = DirectCast(dtiTimeSheetAction.Rows(0), clsDriTimeSheetAction)

                        End Using

                    End Using

                End Using
                scConnection.Close()

            End Using

        Catch oExcept As System.Threading.ThreadAbortException

            Throw

        Catch oExcept As System.Exception

            Throw New System.ApplicationException("clsDbiTimeSheetAction.GetDataRow: Error retrieving data from table ""iTimeSheetAction"": " _
             & oExcept.Message, oExcept)

        End Try

        ' Reached only when no exception occurred. By then the connection has been released, so
        ' the caller holds the row with no open connection behind it.
        Return driTimeSheetAction

    End Function

#End Region

End Class
