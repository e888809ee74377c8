' Reads and writes rows of the iJobContactType table through parameterized SQL, using shared
' Insert, Update and GetDataRow overloads. Each write comes in three connection modes. It can open
' and close its own connection from gConnectionString, run on a connection the caller has already
' opened, or run on the caller's connection inside the caller's SqlTransaction. Insert either
' generates the new row's Guid key and returns it, or stores a key the caller supplies. Update
' either overwrites both data columns or sets only the columns named by caller-built
' SqlParameters. Every method lets ThreadAbortException pass unchanged and wraps any other failure
' in an ApplicationException that names the method and table and keeps the original as
' InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobContactType

#Region " Insert Methods "

    ' "Insert" method. Call this method within your functions
    Friend Overloads Shared Function Insert( _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    ) As System.Guid

        ' The Try covers building the statement, opening the connection and executing it, so a
        ' failure at any of these steps, including an unreachable server, reaches the wrapping
        ' Catch below.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' The key is made on the client before the statement runs, so the caller learns the
            ' new row's ID without reading it back; if the insert fails, this Guid is simply
            ' discarded along with the exception.
            Dim guidNewId As Guid = Guid.NewGuid()

            ' Open connection
            Using cnaActive As New SqlConnection(gConnectionString)
                ' This connection belongs to this call alone, so the insert commits on its own and
                ' cannot join a caller's transaction; the overloads taking a SqlConnection and
                ' SqlTransaction exist for that.
                cnaActive.Open()
                ' Open insert command
                Using cmdActive As New SqlCommand(strSql, cnaActive)
                    ' Add parameters
                    cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidNewId
                    ' A Nothing description is sent as DBNull so the column is stored as NULL; an
                    ' empty string is not Nothing and is stored as an empty string. The NVarChar
                    ' parameter is given no size, so SqlClient takes it from the value.
                    If strJobContactTypeDescription Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                    End If
                    ' A Nullable(Of Boolean) without a value becomes DBNull, stored as NULL in the
                    ' Bit column; True and False are sent as 1 and 0.
                    If blnJobContactTypeIsActive Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                    End If
                    ' Execute query
                    cmdActive.ExecuteNonQuery()
                End Using
                ' Close connection
                cnaActive.Close()
            End Using

            ' Return the data
            Return guidNewId

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as it is, ahead of the general Catch, so an
            ' aborting thread is not reported as a database error.
            Throw
        Catch ex As Exception
            ' Any other failure, from the server or from opening the connection, becomes an
            ' ApplicationException whose message is the method and table text followed by the
            ' original message, for example the SqlException text after "Error inserting record to
            ' table "iJobContactType": ". The original exception stays reachable as
            ' InnerException.
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Function

    ' "Insert" method. Call this method within your functions
    Friend Overloads Shared Sub Insert( _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        ' The caller's Guid is stored exactly as given and is not checked here, so uniqueness of
        ' JobContactTypeID is left to the table.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' Open connection
            Using cnaActive As New SqlConnection(gConnectionString)
                ' As in the first overload, this connection is opened just for the insert and is
                ' released at End Using even when ExecuteNonQuery throws.
                cnaActive.Open()
                ' Open insert command
                Using cmdActive As New SqlCommand(strSql, cnaActive)
                    ' Add parameters
                    cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                    ' Same NULL mapping as the other overloads: Nothing becomes DBNull, and any
                    ' other string, including "", is stored as given.
                    If strJobContactTypeDescription Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                    End If
                    ' No value means NULL in JobContactTypeIsActive; a value is sent as a bit.
                    If blnJobContactTypeIsActive Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                    End If
                    ' Execute query
                    cmdActive.ExecuteNonQuery()
                End Using
                ' Close connection
                cnaActive.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Insert" method. Call this method within your functions if you are part of a transaction
    Friend Overloads Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    ) As System.Guid

        ' This overload uses scConnection as given and neither opens nor closes it, so the caller
        ' must open it first and remains its owner. SqlClient refuses a command that lacks the
        ' transaction on a connection with a pending local transaction, so inside a transaction
        ' use the overloads that also take the SqlTransaction.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' The returned Guid is the same value bound to @JobContactTypeID below, so it
            ' identifies the inserted row once ExecuteNonQuery succeeds.
            Dim guidNewId As Guid = Guid.NewGuid()

            ' Open insert command
            Using cmdActive As New SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidNewId
                ' Nothing is mapped to DBNull here too, so callers pass Nothing, not an empty
                ' string, to leave the description unset.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                ' The Bit column receives NULL when the nullable has no value.
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

            ' Return the data
            Return guidNewId

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Function

    ' "Insert" method. Call this method within your functions if you are part of a transaction
    Friend Overloads Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        ' Same as the previous overload but with the caller's key; scConnection stays open after
        ' return, ready for the caller's next command.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' Open insert command
            Using cmdActive As New SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' Nothing → NULL, any other string is stored unchanged.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Insert" method. Call this method within your functions if you are part of a transaction
    Friend Overloads Shared Function Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    ) As System.Guid

        ' The command is bound to both scConnection and stTransaction, so the insert is part of
        ' that transaction. It becomes permanent only when the caller commits and disappears on
        ' rollback. The transaction must belong to scConnection.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' The Guid is returned while the row is still uncommitted; if the caller rolls back
            ' stTransaction, the returned ID no longer names any row.
            Dim guidNewId As Guid = Guid.NewGuid()

            ' Open insert command
            Using cmdActive As New SqlCommand(strSql, scConnection, stTransaction)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidNewId
                ' NULL mapping is identical to the non-transactional overloads, so switching
                ' between them does not change what is stored.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                ' No value in the nullable means NULL in JobContactTypeIsActive.
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

            ' Return the data
            Return guidNewId

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure here does not roll back stTransaction; the wrapped exception reaches the
            ' caller, which decides whether to roll back or continue.
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Function

    ' "Insert" method. Call this method within your functions if you are part of a transaction
    Friend Overloads Shared Sub Insert( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        ' Transactional insert with a caller-chosen key; both the connection and the transaction
        ' stay open after it returns.
        Try
            ' Generate insert statement
            Dim strSql As String = "INSERT INTO [iJobContactType] " & _
                "([JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive])" & _
                " VALUES " & _
                "(@JobContactTypeID, " & _
                "@JobContactTypeDescription, " & _
                "@JobContactTypeIsActive)"

            ' Open insert command
            Using cmdActive As New SqlCommand(strSql, scConnection, stTransaction)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' Nothing is sent as DBNull.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobContactType.Insert: Error inserting record to table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region " Update Methods "

    ' "Update" method. Call this method within your functions
    Friend Overloads Shared Sub Update( _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        Try
            ' Both data columns are always set, so passing Nothing for either one writes NULL
            ' rather than keeping the stored value; the ParamArray overload changes only chosen
            ' columns. If no row has the given ID, zero rows are affected. Because the row count
            ' from ExecuteNonQuery is not checked, the call then returns without error.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                "[JobContactTypeDescription] = @JobContactTypeDescription, " & _
                "[JobContactTypeIsActive] = @JobContactTypeIsActive " & _
                "WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open connection
            Using cnaActive As New SqlConnection(gConnectionString)
                ' A private connection, as in the first Insert, so this update commits immediately
                ' and independently of other work.
                cnaActive.Open()
                ' Open update command
                Using cmdActive As New SqlCommand(strSql, cnaActive)
                    ' Add parameters
                    cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                    ' Nothing here clears the stored description to NULL.
                    If strJobContactTypeDescription Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                    End If
                    ' A nullable with no value clears JobContactTypeIsActive to NULL.
                    If blnJobContactTypeIsActive Is Nothing Then
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                    End If
                    ' Execute query
                    cmdActive.ExecuteNonQuery()
                End Using
                ' Close connection
                cnaActive.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Update failures get the same wrapping as inserts, with "Update" and "Error updating
            ' record in table" in the message.
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Update" method. Call this method within your functions
    Friend Overloads Shared Sub Update( _
        ByVal guidJobContactTypeID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )

        ' Each SqlParameter in aspParams both names a column and carries its new value: the
        ' parameter name without its leading '@' is used as the column name.
        Try
            ' Collects one "[column] = @parameter" piece per parameter, in the order the
            ' parameters were passed.
            Dim listStrParams As List(Of String) = New List(Of String)

            Dim spParam As SqlParameter
            ' Every name is checked and the SQL is built before any connection is opened, so a bad
            ' name costs no round trip.
            For Each spParam In aspParams
                ' A name such as "JobContactTypeDescription" without '@' is rejected. The
                ' ApplicationException thrown here is caught by the general Catch below and
                ' wrapped again, so the caller sees it as the InnerException of an Update error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Example: a parameter named "@JobContactTypeIsActive" yields
                ' "[JobContactTypeIsActive] = @JobContactTypeIsActive". TrimStart removes every
                ' leading '@', so "@@x" would give "[x] = @@x".
                listStrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With parameters @JobContactTypeDescription and @JobContactTypeIsActive the statement
            ' is "UPDATE [iJobContactType] SET [JobContactTypeDescription] =
            ' @JobContactTypeDescription, [JobContactTypeIsActive] = @JobContactTypeIsActive WHERE
            ' [JobContactTypeID] = @JobContactTypeID"; columns not named keep their stored values.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                String.Join(", ", listStrParams.ToArray()) & _
                " WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open connection
            Using cnaActive As New SqlConnection(gConnectionString)
                ' Opened only after the SET list is complete, and used for this one statement.
                cnaActive.Open()
                ' Open update command
                Using cmdActive As New SqlCommand(strSql, cnaActive)
                    ' Add parameters
                    cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                    ' The caller's own SqlParameter objects are added to this command, so their
                    ' types, sizes and values are sent exactly as the caller set them. The key
                    ' parameter used by the WHERE clause was added just before them. A
                    ' SqlParameter can belong to only one parameter collection at a time.
                    cmdActive.Parameters.AddRange(aspParams)
                    ' Execute query
                    cmdActive.ExecuteNonQuery()
                End Using
                ' Close connection
                cnaActive.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The wrapping also covers the missing-'@' error raised in the loop above.
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Update" method overload that can be used without a command builder for dynamic sql.
    Friend Overloads Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        Try
            ' Caller-connection variant of the full update: scConnection must already be open and
            ' is left open, and both columns are overwritten.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                "[JobContactTypeDescription] = @JobContactTypeDescription, " & _
                "[JobContactTypeIsActive] = @JobContactTypeIsActive " & _
                "WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open update command
            Using cmdActive As New SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' Nothing becomes NULL in the description column.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                ' No value in the nullable writes NULL to JobContactTypeIsActive.
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The caller's connection is untouched by the wrapping; it stays open for further use
            ' or cleanup.
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Update" method overload that can be used without a command builder for dynamic sql.
    Friend Overloads Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )

        ' Partial update on the caller's open connection. The SET list is built from the parameter
        ' names just as in the own-connection ParamArray overload.
        Try
            Dim listStrParams As List(Of String) = New List(Of String)

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' Names are checked before any SQL is built, so a rejected parameter leaves the
                ' table untouched.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example "@JobContactTypeDescription" becomes "[JobContactTypeDescription] =
                ' @JobContactTypeDescription".
                listStrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' The pieces are joined with ", " in the order passed, and the WHERE clause always
            ' matches on @JobContactTypeID, which is added separately below.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                String.Join(", ", listStrParams.ToArray()) & _
                " WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open update command
            Using cmdActive As New SqlCommand(strSql, scConnection)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' The caller's parameters supply the SET values; only @JobContactTypeID is created
                ' here.
                cmdActive.Parameters.AddRange(aspParams)
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' As elsewhere, the original error, including a missing-'@' error, is kept as
            ' InnerException.
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Update" method overload that can be used without a command builder for dynamic sql.
    Friend Overloads Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal strJobContactTypeDescription As String, _
        ByVal blnJobContactTypeIsActive As System.Nullable(Of Boolean) _
    )

        Try
            ' Full update joined to stTransaction: it takes effect only when the caller commits,
            ' both columns are written, and Nothing means NULL.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                "[JobContactTypeDescription] = @JobContactTypeDescription, " & _
                "[JobContactTypeIsActive] = @JobContactTypeIsActive " & _
                "WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open update command
            Using cmdActive As New SqlCommand(strSql, scConnection, stTransaction)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' Nothing → DBNull, clearing the description within the transaction.
                If strJobContactTypeDescription Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeDescription", SqlDbType.NVarChar).Value = strJobContactTypeDescription
                End If
                ' A nullable with no value writes NULL to the Bit column.
                If blnJobContactTypeIsActive Is Nothing Then
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdActive.Parameters.Add("@JobContactTypeIsActive", SqlDbType.Bit).Value = blnJobContactTypeIsActive
                End If
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure does not roll back stTransaction; the caller handles that after catching
            ' the wrapped exception.
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

    ' "Update" method overload that can be used without a command builder for dynamic sql.
    Friend Overloads Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal guidJobContactTypeID As Guid, _
        ByVal ParamArray aspParams() As SqlParameter _
    )

        ' Partial update inside the caller's transaction. Pairing the ParamArray SET list with
        ' stTransaction lets chosen columns change atomically together with the caller's other
        ' work.
        Try
            Dim listStrParams As List(Of String) = New List(Of String)

            Dim spParam As SqlParameter
            For Each spParam In aspParams
                ' Names lacking '@' are rejected before any command is created.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Column name is the parameter name with its leading '@' characters trimmed.
                listStrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next
            ' One SET piece per parameter, in the order passed, keyed on @JobContactTypeID.
            Dim strSql As String = "UPDATE [iJobContactType] SET " & _
                String.Join(", ", listStrParams.ToArray()) & _
                " WHERE [JobContactTypeID] = @JobContactTypeID"

            ' Open update command
            Using cmdActive As New SqlCommand(strSql, scConnection, stTransaction)
                ' Add parameters
                cmdActive.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
                ' The caller's parameter objects are attached to this transactional command as
                ' they are.
                cmdActive.Parameters.AddRange(aspParams)
                ' Execute query
                cmdActive.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiJobContactType.Update: Error updating record in table ""iJobContactType"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region " GetDataRow methods "

    ' "GetDataRow" method. Call this method within your functions. 
    ' It returns a typed data row or nothing.
    Friend Shared Function GetDataRow() As clsDriJobContactType
        ' Starts as Nothing and changes only when the query returns at least one row, so an empty
        ' table yields Nothing rather than an exception.
        Dim driJobContactType As clsDriJobContactType = Nothing

        Try
            ' The query has no WHERE or ORDER BY, so it reads every row of the table, and the
            ' server may return them in any order.
            Dim strSql As String = "SELECT [JobContactTypeID], " & _
                "[JobContactTypeDescription], " & _
                "[JobContactTypeIsActive] FROM [iJobContactType]"

            ' Open connection
            Using cnaActive As New SqlConnection(gConnectionString)
                ' The connection is opened here, and the adapter then runs its select command on
                ' it.
                cnaActive.Open()
                ' Open select-command
                Using cmdActive As New SqlCommand(strSql, cnaActive)
                    ' Open data-adapter
                    Using adaActive As New SqlDataAdapter(cmdActive)
                        ' Open data-table
                        Using dtiResults As New clsDtiJobContactType()
                            ' Lets fill data
                            adaActive.Fill(dtiResults)

                            ' If the table has a record then return it
                            If dtiResults.Rows.Count > 0 Then
                                ' Only the first row filled is kept. With several rows in the
                                ' table, the result is whichever row the server sent first, and
                                ' the rest are dropped.
                                driJobContactType = dtiResults.Rows(0)
                            End If

                            ' Close data-table
                        End Using
                        ' Close data-adapter
                    End Using
                    ' Close select-command
                End Using
                ' Close connection
                cnaActive.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure while reading is wrapped with "GetDataRow" and the table name; an empty
            ' result is not a failure and returns Nothing.
            Throw New System.ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
        End Try

        ' Return the result
        Return driJobContactType

    End Function

#End Region

End Class
