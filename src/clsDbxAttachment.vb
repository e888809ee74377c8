Partial Friend NotInheritable Class clsDbxAttachment

#Region "Insert"

    ''' <summary>
    ''' Creates a new record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="strAttachmentFileName">Value for a new record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Value for a new record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Value for a new record's <b>ContactID</b> column.</param>
    ''' <returns>The <b>AttachmentID</b> value of the newly-inserted record.</returns>
    Friend Shared Function Insert(strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long) _
     As Long

        ' AttachmentID is not in the column list. Its value is read back after the insert.
        Const strSQL As String = "INSERT INTO [xAttachment] (" & _
         "[AttachmentFileName], " & _
         "[AttachmentTypeID], " & _
         "[ContactID]" & _
         ") VALUES (" & _
         "@AttachmentFileName, " & _
         "@AttachmentTypeID, " & _
         "@ContactID)"

        Dim l_lngReturn As Long

        Try

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As New SqlClient.SqlCommand(strSQL, l_scConnection)

                    ' A Nothing string leaves the parameter value unset, and the server then
                    ' rejects the query as missing the parameter. DBNull.Value is needed to store
                    ' NULL.
                    l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                    l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                    l_scCommand.ExecuteNonQuery()

                End Using

                ' @@Identity is scoped to the session, so this SELECT has to run on the same open
                ' connection as the INSERT above. On a new connection it would not see this
                ' insert's value.
                Using l_scCommand As New SqlClient.SqlCommand("SELECT @@Identity", l_scConnection)

                    ' @@Identity comes back as a decimal, and CType narrows it to Long. If the
                    ' session has no identity value the result is DBNull, the cast throws, and the
                    ' caller gets the wrapped ApplicationException instead of an ID.
                    l_lngReturn = CType(l_scCommand.ExecuteScalar, Long)

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown as is, so it is not wrapped like the other errors
            ' below.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped with the method name. The original error is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_lngReturn

    End Function

    ''' <summary>
    ''' Creates a new record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="lngAttachmentID">Value for a new record's <b>AttachmentID</b> column.</param>
    ''' <param name="strAttachmentFileName">Value for a new record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Value for a new record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Value for a new record's <b>ContactID</b> column.</param>
    Friend Shared Sub Insert(lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        ' If AttachmentID is an identity column, SQL Server rejects an explicit value unless
        ' IDENTITY_INSERT is ON for the table in the same session. This overload opens its own
        ' connection, so that setting cannot come from the caller.
        Const strSQL As String = "INSERT INTO [xAttachment] (" & _
         "[AttachmentID], " & _
         "[AttachmentFileName], " & _
         "[AttachmentTypeID], " & _
         "[ContactID]" & _
         ") VALUES (" & _
         "@AttachmentID, " & _
         "@AttachmentFileName, " & _
         "@AttachmentTypeID, " & _
         "@ContactID)"

        Try

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As New SqlClient.SqlCommand(strSQL, l_scConnection)

                    l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                    l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                    l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                    l_scCommand.ExecuteNonQuery()

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="scConnection">SQLConnection object to use when database connection is required.
    ''' A connection will not be implicitly opened or closed if this parameter is supplied.</param>
    ''' <param name="strAttachmentFileName">Value for a new record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Value for a new record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Value for a new record's <b>ContactID</b> column.</param>
    ''' <returns>The <b>AttachmentID</b> value of the newly-inserted record.</returns>
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long) _
     As Long

        Const strSQL As String = "INSERT INTO [xAttachment] (" & _
         "[AttachmentFileName], " & _
         "[AttachmentTypeID], " & _
         "[ContactID]" & _
         ") VALUES (" & _
         "@AttachmentFileName, " & _
         "@AttachmentTypeID, " & _
         "@ContactID)"

        Dim l_lngReturn As Long

        Try

            ' The caller's connection must already be open. It is neither opened nor closed here.
            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

            ' This uses the same caller-supplied connection as the INSERT, which is what lets
            ' @@Identity see that insert's value.
            Using l_scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)

                l_lngReturn = CType(l_scCommand.ExecuteScalar, Long)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_lngReturn

    End Function

    ''' <summary>
    ''' Creates a new record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="scConnection">SQLConnection object to use when database connection is required.
    ''' A connection will not be implicitly opened or closed if this parameter is supplied.</param>
    ''' <param name="lngAttachmentID">Value for a new record's <b>AttachmentID</b> column.</param>
    ''' <param name="strAttachmentFileName">Value for a new record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Value for a new record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Value for a new record's <b>ContactID</b> column.</param>
    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        Try
            ' This runs on the caller's connection, so an IDENTITY_INSERT setting the caller made
            ' on that connection applies here.
            Const strSQL As String = "INSERT INTO [xAttachment] (" & _
             "[AttachmentID], " & _
             "[AttachmentFileName], " & _
             "[AttachmentTypeID], " & _
             "[ContactID]" & _
             ") VALUES (" & _
             "@AttachmentID, " & _
             "@AttachmentFileName, " & _
             "@AttachmentTypeID, " & _
             "@ContactID)"

            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts within the caller's transaction and returns the new AttachmentID. The caller must
    ''' have opened scConnection and owns the commit or rollback.
    ''' </summary>
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long) _
     As Long

        Const strSQL As String = "INSERT INTO [xAttachment] (" & _
         "[AttachmentFileName], " & _
         "[AttachmentTypeID], " & _
         "[ContactID]" & _
         ") VALUES (" & _
         "@AttachmentFileName, " & _
         "@AttachmentTypeID, " & _
         "@ContactID)"

        Dim l_lngReturn As Long

        Try

            ' stTransaction must belong to scConnection. Nothing here commits or rolls back, so
            ' that stays with the caller.
            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

            ' This command has to carry the same transaction as the INSERT. SqlClient refuses to
            ' run a command on a connection with a pending local transaction unless the command is
            ' enlisted in it.
            Using l_scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                l_lngReturn = CType(l_scCommand.ExecuteScalar, Long)

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_lngReturn

    End Function

    ''' <summary>
    ''' Inserts with an explicit AttachmentID within the caller's transaction. The caller must have
    ''' opened scConnection and owns the commit or rollback.
    ''' </summary>
    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        Try
            Const strSQL As String = "INSERT INTO [xAttachment] (" & _
             "[AttachmentID], " & _
             "[AttachmentFileName], " & _
             "[AttachmentTypeID], " & _
             "[ContactID]" & _
             ") VALUES (" & _
             "@AttachmentID, " & _
             "@AttachmentFileName, " & _
             "@AttachmentTypeID, " & _
             "@ContactID)"

            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Insert: Error inserting record to table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Modifies an existing record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="lngAttachmentID">Primary key value identifying the record to update.</param>
    ''' <param name="strAttachmentFileName">Existing or new value for the record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Existing or new value for the record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Existing or new value for the record's <b>ContactID</b> column.</param>
    Friend Shared Sub Update(lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        ' Every column is overwritten, so callers must pass the current value for any column they
        ' are not changing.
        Const strSQL As String = "UPDATE [xAttachment] SET " & _
         "[AttachmentFileName] = @AttachmentFileName, " & _
         "[AttachmentTypeID] = @AttachmentTypeID, " & _
         "[ContactID] = @ContactID WHERE [AttachmentID] = @AttachmentID"

        Try

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As New SqlClient.SqlCommand(strSQL, l_scConnection)

                    l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                    l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                    l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                    l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                    ' The row count is not checked. An AttachmentID that matches no record updates
                    ' nothing and raises no error.
                    l_scCommand.ExecuteNonQuery()

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Modifies one or more columns in an existing record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="lngAttachmentID">Primary key value identifying the record to update.</param>
    ''' <param name="aspParams">An array of SqlParameters naming or naming and providing new values for one or more updatable columns.</param>
    Friend Shared Sub Update(lngAttachmentID As Long, ParamArray aspParams As SqlClient.SqlParameter())

        ' Each entry is one "column = @parameter" pair of the SET list.
        Dim l_aslstColumns As New List(Of String)

        Try

            For Each l_spParam As SqlClient.SqlParameter In aspParams

                ' The leading '@' is required because the name serves both as the SQL parameter
                ' and, once stripped, as the column name.
                If Not l_spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & l_spParam.ParameterName)
                End If

                ' The column name is taken from the parameter name. For example, "@ContactID"
                ' gives "[ContactID] = @ContactID", so every parameter name must be '@' followed
                ' by an existing column of xAttachment.
                l_aslstColumns.Add("[" & l_spParam.ParameterName.TrimStart("@"c) & "] = " & l_spParam.ParameterName)

            Next

            ' With an empty aspParams the SET list is empty and the statement is not valid SQL.
            ' The server error then comes back wrapped in ApplicationException.
            Dim strSQL As String = ("UPDATE [xAttachment] SET " & String.Join(", ", l_aslstColumns.ToArray) & " WHERE [AttachmentID] = @AttachmentID")

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As New SqlClient.SqlCommand(strSQL, l_scConnection)

                    ' @AttachmentID is added here for the WHERE clause, so aspParams must not hold
                    ' a parameter with that name as well.
                    l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                    ' The caller's own SqlParameter objects are added. A SqlParameter can belong
                    ' to only one collection, so passing one that is already in another command's
                    ' collection throws.
                    l_scCommand.Parameters.AddRange(aspParams)

                    l_scCommand.ExecuteNonQuery()

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Modifies an existing record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="scConnection">SQLConnection object to use when database connection is required.
    ''' A connection will not be implicitly opened or closed if this parameter is supplied.</param>
    ''' <param name="lngAttachmentID">Primary key value identifying the record to update.</param>
    ''' <param name="strAttachmentFileName">Existing or new value for the record's <b>AttachmentFileName</b> column.</param>
    ''' <param name="lngAttachmentTypeID">Existing or new value for the record's <b>AttachmentTypeID</b> column.</param>
    ''' <param name="lngContactID">Existing or new value for the record's <b>ContactID</b> column.</param>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        Try

            Const strSQL As String = "UPDATE [xAttachment] SET " & _
             "[AttachmentFileName] = @AttachmentFileName, " & _
             "[AttachmentTypeID] = @AttachmentTypeID, " & _
             "[ContactID] = @ContactID WHERE [AttachmentID] = @AttachmentID"

            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Modifies an existing record in the <i>xAttachment</i> table.
    ''' </summary>
    ''' <param name="scConnection">SQLConnection object to use when database connection is required.
    ''' A connection will not be implicitly opened or closed if this parameter is supplied.</param>
    ''' <param name="lngAttachmentID">Primary key value identifying the record to update.</param>
    ''' <param name="aspParams">An array of SqlParameters naming or naming and providing new values for one or more updatable columns.</param>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, lngAttachmentID As Long, ParamArray aspParams As SqlClient.SqlParameter())

        Dim l_aslstColumns As New List(Of String)

        Try

            For Each l_spParam As SqlClient.SqlParameter In aspParams

                If Not l_spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & l_spParam.ParameterName)
                End If

                l_aslstColumns.Add("[" & l_spParam.ParameterName.TrimStart("@"c) & "] = " & l_spParam.ParameterName)

            Next

            Dim strSQL As String = ("UPDATE [xAttachment] SET " & String.Join(", ", l_aslstColumns.ToArray) & " WHERE [AttachmentID] = @AttachmentID")

            ' Builds the SET list the same way as the overload that opens its own connection, but
            ' runs on the caller's already open connection.
            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.AddRange(aspParams)

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites all columns within the caller's transaction. A missing AttachmentID updates no
    ''' row and raises no error.
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, lngAttachmentID As Long, strAttachmentFileName As String, lngAttachmentTypeID As Long, lngContactID As Long)

        Try

            Const strSQL As String = "UPDATE [xAttachment] SET " & _
             "[AttachmentFileName] = @AttachmentFileName, " & _
             "[AttachmentTypeID] = @AttachmentTypeID, " & _
             "[ContactID] = @ContactID WHERE [AttachmentID] = @AttachmentID"

            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar).Value = strAttachmentFileName
                l_scCommand.Parameters.Add("@AttachmentTypeID", SqlDbType.BigInt).Value = lngAttachmentTypeID
                l_scCommand.Parameters.Add("@ContactID", SqlDbType.BigInt).Value = lngContactID

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates only the columns named by aspParams, within the caller's transaction. The same
    ''' naming rules apply as in the other ParamArray overloads.
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, lngAttachmentID As Long, ParamArray aspParams As SqlClient.SqlParameter())

        Dim l_aslstColumns As New List(Of String)

        Try

            For Each l_spParam As SqlClient.SqlParameter In aspParams

                If Not l_spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & l_spParam.ParameterName)
                End If

                l_aslstColumns.Add("[" & l_spParam.ParameterName.TrimStart("@"c) & "] = " & l_spParam.ParameterName)

            Next

            Dim strSQL As String = ("UPDATE [xAttachment] SET " & String.Join(", ", l_aslstColumns.ToArray) & " WHERE [AttachmentID] = @AttachmentID")

            ' Both the command and its parameters run under stTransaction, so a rollback by the
            ' caller undoes this update.
            Using l_scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                l_scCommand.Parameters.Add("@AttachmentID", SqlDbType.BigInt).Value = lngAttachmentID
                l_scCommand.Parameters.AddRange(aspParams)

                l_scCommand.ExecuteNonQuery()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.Update: Error updating record in table ""xAttachment"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Get DataRow"

    ''' <summary>
    ''' Gets the first record from the <i>xAttachment</i> table.
    ''' </summary>
    ''' <returns>A clsDrxAttachment object filled with the first record's data,
    ''' or Nothing if the table holds no records.</returns>
    Friend Shared Function GetDataRow() As clsDbxAttachment.clsDrxAttachment

        Dim l_drReturn As clsDbxAttachment.clsDrxAttachment = Nothing

        ' There is no WHERE or ORDER BY, so every row is loaded and which one counts as first is
        ' not defined by the query.
        Const strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

        Try

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, l_scConnection)

                    Using l_sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(l_scCommand)

                        Using l_dtTable As New clsDbxAttachment.clsDtxAttachment

                            l_sdaAdapter.Fill(l_dtTable)

                            If l_dtTable.Rows.Count > 0 Then
                                ' Rows(0) is assigned as clsDrxAttachment, which relies on
                                ' clsDtxAttachment creating rows of that type.
                                l_drReturn = l_dtTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_drReturn

    End Function

    ''' <summary>
    ''' Gets a single record from the <i>xAttachment</i> table based on WHERE equality criteria.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters naming columns and the values to match for equality.</param>
    ''' <returns>A clsDrxAttachment object filled with the first matching record's data,
    ''' or Nothing if no matching record could be found.</returns>
    Friend Shared Function GetDataRow(ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxAttachment.clsDrxAttachment

        Dim l_drReturn As clsDbxAttachment.clsDrxAttachment = Nothing

        Try

            Dim l_aslstParams As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each l_spParam As SqlClient.SqlParameter In aspParams

                If Not l_spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & l_spParam.ParameterName)
                End If

                ' Trim strips '@' from both ends of the name, unlike the Update overloads, which
                ' use TrimStart.
                l_aslstParams.Add("[" & l_spParam.ParameterName.Trim("@"c) & "] = " & l_spParam.ParameterName)

            Next

            ' With no parameters no WHERE is added, and the query reads the whole table.
            If l_aslstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(l_aslstParams.ToArray, " AND ")
            End If

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, l_scConnection)

                    l_scCommand.Parameters.AddRange(aspParams)

                    Using l_sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(l_scCommand)

                        Using l_dtTable As New clsDbxAttachment.clsDtxAttachment

                            l_sdaAdapter.Fill(l_dtTable)

                            ' All matching rows are loaded, but only the first is returned.
                            ' Without ORDER BY, which row comes first is up to the server.
                            If l_dtTable.Rows.Count > 0 Then
                                l_drReturn = l_dtTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_drReturn

    End Function

    ''' <summary>
    ''' Gets a single record from the <i>xAttachment</i> table based on WHERE LIKE criteria.
    ''' </summary>
    ''' <param name="aspParams">An array of SqlParameters naming columns and the values to match for equality
    ''' (for non-string type columns), or substring (for text type columns).</param>
    ''' <returns>A clsDrxAttachment object filled with the first matching record's data,
    ''' or Nothing if no matching record could be found.</returns>
    Friend Shared Function GetDataRowLike(ParamArray aspParams As SqlClient.SqlParameter()) As clsDbxAttachment.clsDrxAttachment

        Dim l_drReturn As clsDbxAttachment.clsDrxAttachment = Nothing

        Try

            Dim l_aslstParams As New List(Of String)
            Dim strSQL As String = "SELECT [AttachmentID], [AttachmentFileName], [AttachmentTypeID], [ContactID] FROM [xAttachment]"

            For Each l_spParam As SqlClient.SqlParameter In aspParams

                If Not l_spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & l_spParam.ParameterName)
                End If

                ' LIKE or = is chosen by the .NET type of Value, not by the parameter's SqlDbType.
                ' No wildcards are added, so a string without % or _ matches the whole value. For
                ' example, "%.pdf" matches names ending in ".pdf".
                If TypeOf l_spParam.Value Is String Then
                    l_aslstParams.Add("[" & l_spParam.ParameterName.Trim("@"c) & "] LIKE " & l_spParam.ParameterName)
                Else
                    ' A DBNull value lands here, and "= NULL" matches no row under ANSI_NULLS,
                    ' which SqlClient connections have ON by default.
                    l_aslstParams.Add("[" & l_spParam.ParameterName.Trim("@"c) & "] = " & l_spParam.ParameterName)
                End If

            Next

            If l_aslstParams.Count > 0 Then
                strSQL &= " WHERE " & Join(l_aslstParams.ToArray, " AND ")
            End If

            Using l_scConnection As SqlClient.SqlConnection = New SqlClient.SqlConnection(gConnectionString)

                l_scConnection.Open()

                Using l_scCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSQL, l_scConnection)

                    l_scCommand.Parameters.AddRange(aspParams)

                    Using l_sdaAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(l_scCommand)

                        Using l_dtTable As New clsDbxAttachment.clsDtxAttachment

                            l_sdaAdapter.Fill(l_dtTable)

                            If l_dtTable.Rows.Count > 0 Then
                                l_drReturn = l_dtTable.Rows(0)
                            End If

                        End Using

                    End Using

                End Using

                l_scConnection.Close()

            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachment.GetDataRow: Error retrieving data from table ""xAttachment"": " & ex.Message, ex)
        End Try

        Return l_drReturn

    End Function

#End Region

End Class
