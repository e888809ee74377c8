' Reads and writes rows of the xPrivileges table through ADO.NET, using shared Insert and Update
' overloads that come in three connection forms: one opened here from gConnectionString and closed
' afterwards, one already open and passed in by the caller, and one passed in with a caller-owned
' transaction. Each method builds a parameterized statement, binds the level, description and
' active flag (mapping a missing flag to SQL NULL) and runs it once. Insert overloads without a
' PrivilegeID let the server assign the key and read it back on the same connection with SELECT
' @@Identity, returning it as Int64. Update overloads either set all three columns or build the
' SET list from SqlParameter objects supplied by the caller. Every method rethrows failures other
' than a thread abort as an ApplicationException that names the method and table and keeps the
' original as the inner exception.
Partial Friend NotInheritable Class clsDbxPrivileges

#Region " Insert Methods "

    ''' <summary>
    ''' Inserts one row on a private connection and returns the key the server generated for it, so
    ''' callers that need the new PrivilegeID must use this form or one of its connection-taking
    ''' siblings.
    ''' </summary>
    Friend Shared Function Insert( _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        ) _
                        As System.Int64
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            ' The connection is opened here and scoped to this call, so the insert and the
            ' identity query below share one session and nothing stays open after return.
            Using scnInsert As New SqlClient.SqlConnection(gConnectionString)
                scnInsert.Open()
                Using cmdInsert As New SqlClient.SqlCommand(strInsert, scnInsert)

                    cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                    cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                    ' A Nullable(Of Boolean) with no value boxes to Nothing, and SqlClient sends a
                    ' parameter whose Value is Nothing as not supplied rather than NULL, so
                    ' DBNull.Value is set explicitly to store NULL in PrivilegeIsActive.
                    If Not blnPrivilegeIsActive.HasValue Then
                        cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                    End If

                    cmdInsert.ExecuteNonQuery()

                End Using
                ' @@Identity is session-scoped, which is why this query must run on the same open
                ' connection right after the insert; a fresh connection would not see the value
                ' just generated.
                Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scnInsert)
                    ' ExecuteScalar returns Object, and assigning it to the function name converts
                    ' it to the Int64 return value.
                    Insert = cmdIdentity.ExecuteScalar
                End Using

                scnInsert.Close()

            End Using

        Catch tae As Threading.ThreadAbortException
            ' A ThreadAbortException is passed on unchanged so an abort is not wrapped into an
            ' ApplicationException; the runtime would raise it again at the end of the catch block
            ' anyway.
            Throw

        Catch ex As Exception
            ' Wraps every other failure, including open, insert and identity-query errors, with
            ' the method and table in the message and the original kept as InnerException for
            ' callers that need the SQL error details.
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Function

    ''' <summary>
    ''' Inserts a row with a PrivilegeID chosen by the caller, so no identity value is read back and
    ''' nothing is returned; otherwise it follows the same open, bind, execute and close steps as
    ''' the key-returning overload.
    ''' </summary>
    Friend Shared Sub Insert( _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeID, @PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            Using scnInsert As New SqlClient.SqlConnection(gConnectionString)
                scnInsert.Open()
                Using cmdInsert As New SqlClient.SqlCommand(strInsert, scnInsert)

                    ' PrivilegeID is bound as BigInt to match the Int64 argument and the Int64
                    ' returned by the identity-reading overloads.
                    cmdInsert.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                    cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                    cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                    If Not blnPrivilegeIsActive.HasValue Then
                        cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                    End If

                    cmdInsert.ExecuteNonQuery()

                End Using

                scnInsert.Close()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Same as the first Insert, but runs on a connection the caller supplies, which must already
    ''' be open; the connection is neither opened nor closed here, so the caller keeps ownership and
    ''' can run further statements on it.
    ''' </summary>
    Friend Shared Function Insert( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        ) _
                        As System.Int64
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            ' No transaction is attached, so this overload fits only connections without a pending
            ' local transaction; SqlClient refuses to run a command without its transaction on a
            ' connection that has one.
            Using cmdInsert As New SqlClient.SqlCommand(strInsert, scConnection)

                cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdInsert.ExecuteNonQuery()

            End Using
            ' Runs on the caller's connection for the same session reason as in the first
            ' overload; if other inserts happen on that connection between the two commands, the
            ' value read would belong to them.
            Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                Insert = cmdIdentity.ExecuteScalar
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Function

    ''' <summary>
    ''' Caller-opened-connection form of the explicit-ID insert; the caller keeps ownership of the
    ''' connection and it stays open after this call.
    ''' </summary>
    Friend Shared Sub Insert( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeID, @PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            Using cmdInsert As New SqlClient.SqlCommand(strInsert, scConnection)

                cmdInsert.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdInsert.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Key-returning insert that enlists both commands in the caller's transaction, so the new row
    ''' and its key become permanent or are discarded along with the rest of that transaction;
    ''' commit and rollback are left to the caller.
    ''' </summary>
    Friend Shared Function Insert( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        ) _
                        As System.Int64
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            ' Passing stTransaction is required when the connection has an active local
            ' transaction, because SqlClient rejects commands on such a connection that are not
            ' bound to it.
            Using cmdInsert As New SqlClient.SqlCommand(strInsert, scConnection, stTransaction)

                cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdInsert.ExecuteNonQuery()

            End Using
            ' The identity query must be enlisted too; without the transaction it would fail on
            ' the same connection for the reason given on the insert command.
            Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                Insert = cmdIdentity.ExecuteScalar
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Function

    ''' <summary>
    ''' Explicit-ID insert enlisted in the caller's transaction; nothing is returned, and the row is
    ''' kept only if the caller commits.
    ''' </summary>
    Friend Shared Sub Insert( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            Dim strInsert = "INSERT INTO [xPrivileges] " & _
                            "([PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive]) " & _
                            "VALUES " & _
                            "(@PrivilegeID, @PrivilegeLevel, @PrivilegeDescription, @PrivilegeIsActive)"
            Using cmdInsert As New SqlClient.SqlCommand(strInsert, scConnection, stTransaction)

                cmdInsert.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                cmdInsert.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdInsert.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdInsert.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdInsert.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Insert: Error inserting record to table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

#End Region

#Region " Update Methods "

    ''' <summary>
    ''' Overwrites all three data columns of the row whose PrivilegeID matches, on a private
    ''' connection; a null flag writes NULL, and an ID that matches no row updates nothing without
    ''' raising an error, since the affected-row count is discarded.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            ' Every column is assigned, so callers must pass the current values of any field they
            ' do not mean to change; the ParamArray overloads exist for partial updates.
            Dim strUpdate = "UPDATE [xPrivileges] SET " & _
                            "[PrivilegeLevel] = @PrivilegeLevel, [PrivilegeDescription] = @PrivilegeDescription, [PrivilegeIsActive] = @PrivilegeIsActive " & _
                            "WHERE [PrivilegeID] = @PrivilegeID"
            Using scnUpdate As New SqlClient.SqlConnection(gConnectionString)
                scnUpdate.Open()
                Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scnUpdate)

                    cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                    cmdUpdate.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                    cmdUpdate.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                    If Not blnPrivilegeIsActive.HasValue Then
                        cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                    End If

                    cmdUpdate.ExecuteNonQuery()

                End Using

                scnUpdate.Close()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Partial update: each SqlParameter names both the column and its value, so only the columns
    ''' passed in are changed.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        )
        Try

            ' Collects one "[column] = @name" fragment per parameter, in the order the parameters
            ' were passed.
            Dim alstrParamNames As New Generic.List(Of String)
            Dim strUpdate As String

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Parameter names go straight into the SQL text, so the leading '@' is required;
                ' this ApplicationException is caught by the outer Catch below and comes out
                ' wrapped in a second one.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                ' The column name is the parameter name with the '@' trimmed, e.g.
                ' "@PrivilegeLevel" gives "[PrivilegeLevel] = @PrivilegeLevel"; a name that is not
                ' a real column makes the statement fail on the server.
                alstrParamNames.Add(String.Concat("[", spParam.ParameterName.TrimStart("@"c), "] = ", spParam.ParameterName))
            Next

            ' With "@PrivilegeLevel" and "@PrivilegeIsActive" this yields "UPDATE [xPrivileges]
            ' SET [PrivilegeLevel] = @PrivilegeLevel, [PrivilegeIsActive] = @PrivilegeIsActive
            ' WHERE [PrivilegeID] = @PrivilegeID"; an empty array leaves nothing after SET, which
            ' the server rejects.
            strUpdate = String.Concat("UPDATE [xPrivileges] SET ", _
                                      String.Join(", ", alstrParamNames.ToArray), _
                                      " WHERE [PrivilegeID] = @PrivilegeID")
            Using scnUpdate As New SqlClient.SqlConnection(gConnectionString)
                scnUpdate.Open()
                Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scnUpdate)

                    ' The key parameter is added by this method, so callers pass only the columns
                    ' to set; the values, types and null handling of the others are taken from the
                    ' caller's parameter objects as they are.
                    cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                    ' The caller's SqlParameter objects themselves are attached to this command,
                    ' not copies of them.
                    cmdUpdate.Parameters.AddRange(aspParams)

                    cmdUpdate.ExecuteNonQuery()

                End Using

                scnUpdate.Close()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Full-column update run on a caller-opened connection that is left open; the caller handles
    ''' connection lifetime.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            Dim strUpdate = "UPDATE [xPrivileges] SET " & _
                            "[PrivilegeLevel] = @PrivilegeLevel, [PrivilegeDescription] = @PrivilegeDescription, [PrivilegeIsActive] = @PrivilegeIsActive " & _
                            "WHERE [PrivilegeID] = @PrivilegeID"
            Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scConnection)

                cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                cmdUpdate.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdUpdate.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Partial update on a caller-opened connection, building the SET list from the parameter names
    ''' exactly as the private-connection form does.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        )
        Try

            Dim alstrParamNames As New Generic.List(Of String)
            Dim strUpdate As String

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Same '@' check as the other partial updates; the exception is caught and wrapped
                ' by the catch block of this method.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                alstrParamNames.Add(String.Concat("[", spParam.ParameterName.TrimStart("@"c), "] = ", spParam.ParameterName))
            Next

            strUpdate = String.Concat("UPDATE [xPrivileges] SET ", _
                                      String.Join(", ", alstrParamNames.ToArray), _
                                      " WHERE [PrivilegeID] = @PrivilegeID")
            Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scConnection)

                cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                ' @PrivilegeID is already in the collection, so a caller parameter with that name
                ' would duplicate it.
                cmdUpdate.Parameters.AddRange(aspParams)

                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Full-column update enlisted in the caller's transaction, so the change stays provisional
    ''' until the caller commits and is undone on rollback.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal intPrivilegeLevel As System.Int32, _
                        ByVal strPrivilegeDescription As System.String, _
                        ByVal blnPrivilegeIsActive As System.Nullable(Of System.Boolean) _
                        )
        Try

            Dim strUpdate = "UPDATE [xPrivileges] SET " & _
                            "[PrivilegeLevel] = @PrivilegeLevel, [PrivilegeDescription] = @PrivilegeDescription, [PrivilegeIsActive] = @PrivilegeIsActive " & _
                            "WHERE [PrivilegeID] = @PrivilegeID"
            Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scConnection, stTransaction)

                cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                cmdUpdate.Parameters.Add("@PrivilegeLevel", SqlDbType.Int).Value = intPrivilegeLevel
                cmdUpdate.Parameters.Add("@PrivilegeDescription", SqlDbType.NVarChar).Value = strPrivilegeDescription
                If Not blnPrivilegeIsActive.HasValue Then
                    cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = DBNull.Value
                Else
                    cmdUpdate.Parameters.Add("@PrivilegeIsActive", SqlDbType.Bit).Value = blnPrivilegeIsActive
                End If

                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

    ''' <summary>
    ''' Partial update enlisted in the caller's transaction; it combines the name-derived SET list
    ''' with a transaction-bound command.
    ''' </summary>
    Friend Shared Sub Update( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal lngPrivilegeID As System.Int64, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        )
        Try

            Dim alstrParamNames As New Generic.List(Of String)
            Dim strUpdate As String

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException(String.Concat("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
                alstrParamNames.Add(String.Concat("[", spParam.ParameterName.TrimStart("@"c), "] = ", spParam.ParameterName))
            Next

            strUpdate = String.Concat("UPDATE [xPrivileges] SET ", _
                                      String.Join(", ", alstrParamNames.ToArray), _
                                      " WHERE [PrivilegeID] = @PrivilegeID")
            ' The transaction is passed to the command because the connection may have a pending
            ' local transaction, in which case SqlClient rejects unenlisted commands.
            Using cmdUpdate As New SqlClient.SqlCommand(strUpdate, scConnection, stTransaction)

                cmdUpdate.Parameters.Add("@PrivilegeID", SqlDbType.BigInt).Value = lngPrivilegeID
                cmdUpdate.Parameters.AddRange(aspParams)

                cmdUpdate.ExecuteNonQuery()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.Update: Error updating record in table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Sub

#End Region

#Region " GetDataRow Methods "

    ''' <summary>
    ''' Reads the table into a typed table and returns its first row cast to the typed row class, or
    ''' Nothing when the table is empty, since the return value is only assigned when at least one
    ''' row is read.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDrxPrivileges
        Try

            ' There is no WHERE clause, so the whole table is transferred to produce a single row.
            Dim strSelect = "SELECT [PrivilegeID], [PrivilegeLevel], [PrivilegeDescription], [PrivilegeIsActive] FROM [xPrivileges]"
            Using scnSelect As New SqlClient.SqlConnection(gConnectionString)
                scnSelect.Open()
                Using cmdSelect As New SqlClient.SqlCommand(strSelect, scnSelect)
                    Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
                        Using detData As New clsDtxPrivileges
                            ' Fill fills the typed table through the adapter's select command on
                            ' the connection opened above.
                            daSelect.Fill(detData)
                            ' DirectCast works only because the rows Fill creates in this typed
                            ' table are of the row type returned; if the table class created some
                            ' other row type, this line would throw and the error would be wrapped
                            ' below.
                            If detData.Rows.Count > 0 Then GetDataRow = DirectCast(detData.Rows(0), clsDrxPrivileges)
                        End Using
                    End Using
                End Using

                scnSelect.Close()

            End Using

        Catch tae As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Open, fill and cast failures all come back as one ApplicationException that names
            ' this method and keeps the original as its inner exception.
            Throw New ApplicationException(String.Concat("clsDbxPrivileges.GetDataRow: Error retrieving data from table ""xPrivileges"": ", ex.Message), ex)

        End Try

    End Function

#End Region

End Class
