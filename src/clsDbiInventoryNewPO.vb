' Writes rows of table iInventoryNewPO through parameterized SQL. Insert and Update overloads come
' in three kinds: one opens and closes its own connection from gConnectionString, one runs on the
' caller's open connection, and one also enlists in the caller's SqlTransaction. Inserts that omit
' InventoryNewPOID read the generated key back with SELECT @@Identity on the same connection
' straight after the INSERT, so those two commands must stay adjacent and share a connection.
' Updates either set every column by ID or build the SET list from SqlParameter names the caller
' supplies. Every failure except a thread abort is rethrown as ApplicationException with the
' original exception attached.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewPO

#Region "Insert Methods"


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Function Insert(dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String) As Long

        ' The Try also covers opening the connection, so a bad connection string or an unreachable
        ' server comes out as the ApplicationException below too.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"
            Dim lngResult As Long

            Using scConnection As New SqlConnection(gConnectionString)
                ' The connection stays open across both commands below. SQL Server tracks
                ' @@Identity per connection, so a fresh connection for the second command would
                ' not see the key just generated.
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' DateTime maps to the SQL Server datetime type, which holds 1753-01-01 to
                    ' 9999-12-31. An unset Date (year 1) is out of that range, so execution fails
                    ' and the catch wraps the error.
                    scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                    ' NVarChar without a size lets the parameter size follow the string length. A
                    ' Nothing string leaves the parameter without a value, and the server rejects
                    ' the statement because the parameter was not supplied.
                    scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                    scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                    scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                    scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                    scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo


                    ' The affected-row count is ignored. Constraint violations surface as a
                    ' SqlException and are wrapped below.
                    scCommand.ExecuteNonQuery()
                End Using

                ' @@Identity returns the last identity value generated on this connection, which
                ' here is the row just inserted. Running any other insert between these two
                ' commands would return a different key.
                Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)

                    ' ExecuteScalar returns the value as Object (a Decimal from SQL Server), and
                    ' CLng converts it. If no identity was generated on the connection, the result
                    ' is DBNull, CLng throws, and the error lands in the catch.
                    lngResult = CLng(cmdIdentity.ExecuteScalar())
                End Using

                scConnection.Close()
            End Using
            Return lngResult


        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown untouched so that they are not wrapped inside an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' The message prefix names the method and the table. The original exception is kept as
            ' InnerException, so callers can still inspect the underlying SqlException.
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Insert(lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Explicit-key variant: the caller chooses InventoryNewPOID, so there is no identity
        ' read-back and nothing to return.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPOID, @InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    ' BigInt matches the Long key. Because the INSERT names the ID column, the
                    ' table must accept an explicit value there or the server rejects the row.
                    scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                    scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                    scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                    scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                    scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                    scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                    scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                    ' Runs the insert only; nothing is read back, since the caller already holds
                    ' the key.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Function Insert(scConnection As SqlConnection, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String) As Long

        ' Connection-sharing variant: scConnection must already be open, and it is neither opened
        ' nor closed here. The caller keeps ownership and can run further commands on it.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"
            Dim lngResult As Long

            ' No transaction is set on this command. If the connection has a pending local
            ' transaction, SqlCommand refuses to execute, and the transaction overloads are the
            ' ones to use.
            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo


                scCommand.ExecuteNonQuery()
            End Using

            ' This command uses the same connection as the insert, which is what lets @@Identity
            ' see the new row's key. The value is read immediately, before the caller can issue
            ' anything else on the connection.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)

                lngResult = CLng(cmdIdentity.ExecuteScalar())
            End Using

            ' The caller's connection remains open after return.
            Return lngResult


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Insert(scConnection As SqlConnection, lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Takes the caller's open connection and an explicit key. It follows the ownership rule of
        ' the connection overloads and the no-read-back behaviour of the explicit-key overloads.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPOID, @InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                ' Nothing is closed here; the caller decides how long the connection lives.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All Insert overloads share this message prefix, so the text alone does not show
            ' which overload failed.
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Function Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String) As Long

        ' Transactional variant: the INSERT and the identity query are both enlisted in
        ' stTransaction. If the caller rolls back, the row disappears and the returned key then
        ' refers to nothing.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"
            Dim lngResult As Long

            ' Passing stTransaction is required when the connection has an open local transaction.
            ' SqlCommand throws InvalidOperationException if the command's transaction is missing
            ' or belongs to another connection.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo


                scCommand.ExecuteNonQuery()
            End Using

            ' The identity query must carry the same transaction as the insert, for the same
            ' reason; otherwise it would fail before reading the key.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)

                lngResult = CLng(cmdIdentity.ExecuteScalar())
            End Using

            ' Commit or rollback is left to the caller; this method never ends the transaction.
            Return lngResult


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' Insert record to table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Insert(scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Explicit-key insert inside the caller's transaction; no key is read back.
        Try

            Const strSql As String = "INSERT INTO [iInventoryNewPO] ([InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], [InventoryNewPOShipTo]) VALUES (@InventoryNewPOID, @InventoryNewPODate, @InventoryNewPOUserName, @InventoryNewPONo, @InventoryNewPODatePlaced, @InventoryNewPODateRequired, @InventoryNewPOShipTo)"

            ' The connection and the transaction both come from the caller, who must keep them
            ' alive until the work is committed or rolled back.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                ' A failure here does not roll back stTransaction. The caller receives the
                ' ApplicationException and decides what to do.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Insert: Error inserting record to table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

#Region "Update Methods"

    ''' <summary>
    ''' Update record in table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Update(lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Full update: every column except the key is overwritten from the arguments. The caller
        ' must pass current values for any fields it means to keep unchanged.
        Try

            ' The WHERE clause matches on InventoryNewPOID alone. An ID with no matching row
            ' changes nothing and raises no error.
            Const strSql As String = "UPDATE [iInventoryNewPO] SET [InventoryNewPODate] = @InventoryNewPODate, [InventoryNewPOUserName] = @InventoryNewPOUserName, [InventoryNewPONo] = @InventoryNewPONo, [InventoryNewPODatePlaced] = @InventoryNewPODatePlaced, [InventoryNewPODateRequired] = @InventoryNewPODateRequired, [InventoryNewPOShipTo] = @InventoryNewPOShipTo WHERE [InventoryNewPOID] = @InventoryNewPOID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)

                    scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                    scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                    scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                    scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                    scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                    scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                    scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                    ' The count of changed rows is discarded, so a missing row looks the same to
                    ' the caller as a successful update.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update record in table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Update(lngInventoryNewPOID As Long, ParamArray aspParams() As SqlParameter)

        ' Collects one "[Column] = @Column" fragment per supplied parameter to form the SET list.
        Dim alstrParamNames As New List(Of String)

        Try

            ' Names are checked before any connection is opened, so a bad name fails without a
            ' database round trip.
            For Each spParameter As SqlParameter In aspParams

                If Not spParameter.ParameterName.StartsWith("@") Then
                    ' This exception is thrown inside the Try, so the catch below wraps it again.
                    ' The final message carries both the Update prefix and this text.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                ' The column name is the parameter name without its leading at signs. For example,
                ' "@InventoryNewPOShipTo" yields "[InventoryNewPOShipTo] = @InventoryNewPOShipTo".
                ' TrimStart removes every leading '@', so "@@InventoryNewPONo" yields
                ' "[InventoryNewPONo] = @@InventoryNewPONo".
                alstrParamNames.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "]" & " = " & spParameter.ParameterName)
            Next

            ' With @InventoryNewPONo and @InventoryNewPOShipTo this builds "UPDATE
            ' [iInventoryNewPO] SET [InventoryNewPONo] = @InventoryNewPONo, [InventoryNewPOShipTo]
            ' = @InventoryNewPOShipTo WHERE [InventoryNewPOID] = @InventoryNewPOID". With no
            ' parameters the SET list is empty, and the server rejects the statement.
            Dim strSql As String = "UPDATE [iInventoryNewPO] SET " & String.Join(", ", alstrParamNames.ToArray()) & " WHERE [InventoryNewPOID] = @InventoryNewPOID"

            Using scConnection As New SqlConnection(gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strSql, scConnection)
                    ' The method adds the key parameter itself, so callers supply only the columns
                    ' to change.
                    scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                    ' The caller's SqlParameter objects are attached as given, keeping their
                    ' types, sizes and values. Their names match the fragments built above, which
                    ' is how they bind. A SqlParameter can belong to only one parameter collection
                    ' at a time, so each call needs its own parameter objects.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update record in table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlConnection, lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Same full-column update as the self-connecting overload, but on the caller's open
        ' connection, which stays open afterwards.
        Try

            Const strSql As String = "UPDATE [iInventoryNewPO] SET [InventoryNewPODate] = @InventoryNewPODate, [InventoryNewPOUserName] = @InventoryNewPOUserName, [InventoryNewPONo] = @InventoryNewPONo, [InventoryNewPODatePlaced] = @InventoryNewPODatePlaced, [InventoryNewPODateRequired] = @InventoryNewPODateRequired, [InventoryNewPOShipTo] = @InventoryNewPOShipTo WHERE [InventoryNewPOID] = @InventoryNewPOID"

            ' With no transaction argument, this fails if the caller's connection has a pending
            ' local transaction; the transactional overload covers that case.
            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                ' Rows affected are not checked, so updating a nonexistent ID passes silently.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update record in table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlConnection, lngInventoryNewPOID As Long, ParamArray aspParams() As SqlParameter)

        ' Holds the fragments for the dynamic SET clause, built the same way as in the
        ' self-connecting overload.
        Dim alstrParamNames As New List(Of String)

        Try

            For Each spParameter As SqlParameter In aspParams

                ' Only the leading '@' is checked. The rest of the name becomes a bracketed column
                ' name, so it must name an existing column or the server rejects the statement.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If

                alstrParamNames.Add("[" & spParameter.ParameterName.TrimStart("@"c) & "]" & " = " & spParameter.ParameterName)
            Next

            ' The statement's shape depends only on the parameter names and their order. Their
            ' values travel separately as parameters.
            Dim strSql As String = "UPDATE [iInventoryNewPO] SET " & String.Join(", ", alstrParamNames.ToArray()) & " WHERE [InventoryNewPOID] = @InventoryNewPOID"

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                ' AddRange attaches the caller's parameter objects to this command, next to the
                ' key parameter added just above.
                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Update record in table "iInventoryNewPO".
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlConnection, stTransaction As SqlTransaction, lngInventoryNewPOID As Long, dtInventoryNewPODate As Date, strInventoryNewPOUserName As String, strInventoryNewPONo As String, dtInventoryNewPODatePlaced As Date, dtInventoryNewPODateRequired As Date, strInventoryNewPOShipTo As String)

        ' Full-column update enlisted in the caller's transaction; the change becomes permanent
        ' only when the caller commits.
        Try

            Const strSql As String = "UPDATE [iInventoryNewPO] SET [InventoryNewPODate] = @InventoryNewPODate, [InventoryNewPOUserName] = @InventoryNewPOUserName, [InventoryNewPONo] = @InventoryNewPONo, [InventoryNewPODatePlaced] = @InventoryNewPODatePlaced, [InventoryNewPODateRequired] = @InventoryNewPODateRequired, [InventoryNewPOShipTo] = @InventoryNewPOShipTo WHERE [InventoryNewPOID] = @InventoryNewPOID"

            ' The transaction must belong to scConnection. SqlCommand checks this at execution and
            ' throws InvalidOperationException otherwise.
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scCommand.Parameters.Add("@InventoryNewPOID", SqlDbType.BigInt).Value = lngInventoryNewPOID
                scCommand.Parameters.Add("@InventoryNewPODate", SqlDbType.DateTime).Value = dtInventoryNewPODate
                scCommand.Parameters.Add("@InventoryNewPOUserName", SqlDbType.NVarChar).Value = strInventoryNewPOUserName
                scCommand.Parameters.Add("@InventoryNewPONo", SqlDbType.NVarChar).Value = strInventoryNewPONo
                scCommand.Parameters.Add("@InventoryNewPODatePlaced", SqlDbType.DateTime).Value = dtInventoryNewPODatePlaced
                scCommand.Parameters.Add("@InventoryNewPODateRequired", SqlDbType.DateTime).Value = dtInventoryNewPODateRequired
                scCommand.Parameters.Add("@InventoryNewPOShipTo", SqlDbType.NVarChar).Value = strInventoryNewPOShipTo

                ' A failure is wrapped, but the transaction is left as it is for the caller to
                ' roll back.
                scCommand.ExecuteNonQuery()
            End Using


        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All Update overloads share this message prefix, so the text alone does not show
            ' which overload failed.
            Throw New ApplicationException("clsDbiInventoryNewPO.Update: Error updating record in table ""iInventoryNewPO"": " & ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
