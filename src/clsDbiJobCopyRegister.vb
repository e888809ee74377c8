Partial Friend NotInheritable Class clsDbiJobCopyRegister

#Region "Insert Methods"

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    ''' <returns>Value of "JobCopyRegisterID" field for the created record.</returns>
    Friend Shared Function Insert(decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?) As System.Guid
        ' Creates the key on the client and owns its connection for this single statement, so the
        ' insert is never part of a caller's transaction.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"

            ' The key is generated before any database work, so the caller gets the ID without
            ' reading the row back. If the insert fails, this value is never returned.
            Dim guidJobCopyRegisterID As Guid = Guid.NewGuid
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    'Add parameters to SQL command.
                    scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                    ' A SqlParameter whose Value is Nothing is sent as "not supplied" and the
                    ' statement fails. A missing value must therefore be DBNull.Value to store
                    ' NULL in the field.
                    If Not decJobCopyRegisterFrom.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        ' No Precision or Scale is set, so SqlClient takes them from the value
                        ' itself. A number that does not fit the column fails at the server and is
                        ' reported through the wrapper below.
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                    End If


                    If Not decJobCopyRegisterTo.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                    End If


                    If Not dtJobCopyRegisterDate.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        ' SqlDbType.DateTime has a narrower range than the .NET Date type, so
                        ' values such as Date.MinValue fail when the command runs. Times are
                        ' rounded to about 1/300 of a second.
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                    End If


                    ' The affected-row count returned by ExecuteNonQuery is not checked.
                    scCommand.ExecuteNonQuery()
                End Using

                ' End Using disposes and closes the connection even when an exception skips this
                ' line.
                scConnection.Close()
            End Using

            Return guidJobCopyRegisterID

        Catch tae As Threading.ThreadAbortException
            ' This catch must stay ahead of the general handler, so that a thread abort is
            ' rethrown as it is rather than wrapped as an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and only its message is copied
            ' into the new text. Callers see ApplicationException whatever the underlying
            ' SqlClient error was.
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="guidJobCopyRegisterID">Value for field "JobCopyRegisterID" of the new record.</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    Friend Shared Sub Insert(guidJobCopyRegisterID As Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Same as the first Insert, except that the caller chooses the key and so knows it before
        ' the call.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    'Add parameters to SQL command.
                    scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                    If Not decJobCopyRegisterFrom.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                    End If


                    If Not decJobCopyRegisterTo.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                    End If


                    If Not dtJobCopyRegisterDate.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                    End If


                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    ''' <returns>Value of "JobCopyRegisterID" field for the created record.</returns>
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?) As System.Guid
        ' Uses the caller's connection, which must already be open. It is neither opened nor
        ' closed here. If that connection has a pending local transaction, SqlClient refuses a
        ' command that does not carry it, so use the transaction overload instead.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"

            Dim guidJobCopyRegisterID As Guid = Guid.NewGuid
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                scCommand.ExecuteNonQuery()
            End Using
            ' Returned only after ExecuteNonQuery has completed without an exception.
            Return guidJobCopyRegisterID

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="guidJobCopyRegisterID">Value for field "JobCopyRegisterID" of the new record.</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, guidJobCopyRegisterID As Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Same connection rules as the other caller-connection Insert. The key comes from the
        ' caller instead of being generated here.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"


            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".  Uses SqlTransaction object.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="stTransaction">SqlTransaction object the database command is being performed under.</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    ''' <returns>Value of "JobCopyRegisterID" field for the created record.</returns>
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?) As System.Guid
        ' stTransaction must belong to scConnection. A failure here neither commits nor rolls
        ' back; the caller decides what happens to the transaction.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"

            Dim guidJobCopyRegisterID As Guid = Guid.NewGuid
            ' The transaction must be set on the command. A command on a connection with a pending
            ' transaction but no Transaction set fails when it executes.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                scCommand.ExecuteNonQuery()
            End Using
            Return guidJobCopyRegisterID

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Inserts a new record into table "iJobCopyRegister".  Uses SqlTransaction object.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="stTransaction">SqlTransaction object the database command is being performed under.</param>
    ''' <param name="guidJobCopyRegisterID">Value for field "JobCopyRegisterID" of the new record.</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the new record.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the new record.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the new record.</param>
    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidJobCopyRegisterID As Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Same transaction rules as the Insert above, with the key supplied by the caller.
        Try
            Dim strSQL As String = _
             "INSERT INTO [iJobCopyRegister] (" & _
                    "[JobCopyRegisterID], " & _
                    "[JobCopyRegisterFrom], " & _
                    "[JobCopyRegisterTo], " & _
                    "[JobCopyRegisterDate]" & _
             ") VALUES (" & _
                    "@JobCopyRegisterID, " & _
                    "@JobCopyRegisterFrom, " & _
                    "@JobCopyRegisterTo, " & _
                    "@JobCopyRegisterDate" & _
              ")"

            ' The command joins the caller's transaction, and this method does not commit it.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Insert: Error inserting record to table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' Updates existing record in table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="guidJobCopyRegisterID">Identifies the record to update.  Value for "JobCopyRegisterID".</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the record being updated.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the record being updated.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the record being updated.</param>
    Friend Shared Sub Update(guidJobCopyRegisterID As System.Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Overwrites all three fields, so a Nothing argument sets that field to NULL rather than
        ' leaving it unchanged. Use the ParamArray overload to change only some fields.
        Try
            Dim strSQL As String = _
             "UPDATE [iJobCopyRegister] SET " & _
                    "[JobCopyRegisterFrom] = @JobCopyRegisterFrom, " & _
                    "[JobCopyRegisterTo] = @JobCopyRegisterTo, " & _
                    "[JobCopyRegisterDate] = @JobCopyRegisterDate" & _
             " WHERE " & _
                    "[JobCopyRegisterID] = @JobCopyRegisterID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    'Add parameters to SQL command.
                    scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                    If Not decJobCopyRegisterFrom.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                    End If


                    If Not decJobCopyRegisterTo.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                    End If


                    If Not dtJobCopyRegisterDate.HasValue Then
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                    End If


                    ' If no row has the given ID, nothing changes and no error is raised.
                    scCommand.ExecuteNonQuery()
                End Using

                ' The connection is also closed by End Using when an exception skips this line.
                scConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            ' Rethrown unwrapped so that a thread abort keeps its type and is not reported as an
            ' update failure.
            Throw
        Catch ex As Exception
            ' The wrapped message names the method and table, and the SqlClient exception stays
            ' available as InnerException.
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: Error updating record in table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates existing record in table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="guidJobCopyRegisterID">Identifies the record to update.  Value for "JobCopyRegisterID".</param>
    ''' <param name="aspParams">Array of System.Data.SqlClient.SqlParameter objects that identify _
    ''' the field(s) to update and the values to set for each field.  Parameter name must identify field name.</param>
    ''' <remarks>All fields can be updated with this method.</remarks>
    Friend Shared Sub Update(guidJobCopyRegisterID As System.Guid, ParamArray aspParams() As SqlClient.SqlParameter)
        ' Changes only the columns named by the parameters, and other columns keep their values.
        ' The key parameter is added inside this method, so callers pass only field parameters.
        Dim strParamList As New List(Of String)
        ' The '@' check throws inside the Try, so its ApplicationException is caught and wrapped
        ' again below with the method prefix. It runs before any connection is opened, so a bad
        ' name costs no database round trip.
        Try

            'Build Param list with correct syntax for UPDATE SQL statement.
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                'Ensure correct parameter syntax.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The column name is the parameter name with every leading '@' removed and wrapped
                ' in brackets. For example, "@JobCopyRegisterTo" becomes "[JobCopyRegisterTo] =
                ' @JobCopyRegisterTo". The name must match a column of the table exactly, or the
                ' server rejects the statement.
                strParamList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters passed, the SET list is empty and the server rejects the
            ' statement. This surfaces as the ApplicationException below, and no row is changed.
            Dim strSQL As String = "UPDATE [iJobCopyRegister] SET " & String.Join(", ", strParamList.ToArray) & " WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

                scConnection.Open()

                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    'Add parameters to SQL command.
                    scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID
                    ' Each SqlParameter can belong to only one parameter collection. The same
                    ' objects cannot be passed to a second call, so build new ones each time.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: Error updating record in table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates existing record in table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="guidJobCopyRegisterID">Identifies the record to update.  Value for "JobCopyRegisterID".</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the record being updated.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the record being updated.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the record being updated.</param>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, guidJobCopyRegisterID As System.Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Full overwrite of all three fields, as in the update above, on the caller's open
        ' connection. The connection is left open afterwards.
        Try
            Dim strSQL As String = _
             "UPDATE [iJobCopyRegister] SET " & _
                    "[JobCopyRegisterFrom] = @JobCopyRegisterFrom, " & _
                    "[JobCopyRegisterTo] = @JobCopyRegisterTo, " & _
                    "[JobCopyRegisterDate] = @JobCopyRegisterDate" & _
             " WHERE " & _
                    "[JobCopyRegisterID] = @JobCopyRegisterID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                ' The affected-row count is ignored, so an unknown ID passes silently.
                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: Error updating record in table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates existing record in table "iJobCopyRegister".
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="guidJobCopyRegisterID">Identifies the record to update.  Value for "JobCopyRegisterID".</param>
    ''' <param name="aspParams">Array of System.Data.SqlClient.SqlParameter objects that identify _
    ''' the field(s) to update and the values to set for each field.  Parameter name must identify field name.</param>
    ''' <remarks>All fields can be updated with this method.</remarks>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, guidJobCopyRegisterID As System.Guid, ParamArray aspParams() As SqlClient.SqlParameter)
        Dim strParamList As New List(Of String)
        ' Same partial update as above, but on the caller's connection, which must already be open
        ' and is not closed here. The '@' check runs before the command is built.
        Try

            'Build Param list with correct syntax for UPDATE SQL statement.
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
                'Ensure correct parameter syntax.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' Same name rule as the connection-owning overload: "@JobCopyRegisterDate" gives
                ' "[JobCopyRegisterDate] = @JobCopyRegisterDate", and a name that is not a column
                ' makes the statement fail.
                strParamList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' An empty parameter array leaves the SET list empty, so the statement fails at the
            ' server and is wrapped below.
            Dim strSQL As String = "UPDATE [iJobCopyRegister] SET " & String.Join(", ", strParamList.ToArray) & " WHERE [JobCopyRegisterID] = @JobCopyRegisterID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID
                ' The passed SqlParameter objects join this command's collection and cannot be
                ' reused in another command.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: Error updating record in table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Updates existing record in table "iJobCopyRegister".  Uses SqlTransaction object.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object used to submit SQL command to the database.</param>
    ''' <param name="stTransaction">SqlTransaction object the database command is being performed under.</param>
    ''' <param name="guidJobCopyRegisterID">Identifies the record to update.  Value for "JobCopyRegisterID".</param>
    ''' <param name="decJobCopyRegisterFrom">Value for field "JobCopyRegisterFrom" of the record being updated.</param>
    ''' <param name="decJobCopyRegisterTo">Value for field "JobCopyRegisterTo" of the record being updated.</param>
    ''' <param name="dtJobCopyRegisterDate">Value for field "JobCopyRegisterDate" of the record being updated.</param>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, guidJobCopyRegisterID As System.Guid, decJobCopyRegisterFrom As Decimal?, decJobCopyRegisterTo As Decimal?, dtJobCopyRegisterDate As Date?)
        ' Runs under the caller's transaction. After an error, rollback is the caller's job, and
        ' earlier work in the same transaction is untouched here.
        Try
            Dim strSQL As String = _
             "UPDATE [iJobCopyRegister] SET " & _
                    "[JobCopyRegisterFrom] = @JobCopyRegisterFrom, " & _
                    "[JobCopyRegisterTo] = @JobCopyRegisterTo, " & _
                    "[JobCopyRegisterDate] = @JobCopyRegisterDate" & _
             " WHERE " & _
                    "[JobCopyRegisterID] = @JobCopyRegisterID"

            ' Both the connection and the transaction come from the caller, and the transaction
            ' must belong to that connection.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                'Add parameters to SQL command.
                scCommand.Parameters.Add("@JobCopyRegisterID", SqlDbType.UniqueIdentifier).Value = guidJobCopyRegisterID

                If Not decJobCopyRegisterFrom.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterFrom", SqlDbType.Decimal).Value = decJobCopyRegisterFrom
                End If


                If Not decJobCopyRegisterTo.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterTo", SqlDbType.Decimal).Value = decJobCopyRegisterTo
                End If


                If Not dtJobCopyRegisterDate.HasValue Then
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobCopyRegisterDate", SqlDbType.DateTime).Value = dtJobCopyRegisterDate
                End If


                scCommand.ExecuteNonQuery()
            End Using

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobCopyRegister.Update: Error updating record in table ""iJobCopyRegister"": " & ex.Message, ex)
        End Try

    End Sub


#End Region

End Class
