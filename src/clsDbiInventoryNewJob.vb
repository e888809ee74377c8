' Writes rows of the "iInventoryNewJob" table to SQL Server through parameterised INSERT and
' UPDATE statements, with each overload binding its values as typed SqlParameters and running one
' command. The overloads come in three groups: one opens its own connection from
' ApplicationVariables.gConnectionString, one uses a connection the caller has already opened, and
' one also enlists the caller's transaction. Each group has an insert that lets the server make
' the key and reads it back with SELECT @@Identity, and an insert that writes a caller-chosen ID.
' Updates either overwrite every column or only the columns named by caller-built parameters.
' Every failure except a thread abort is rethrown as ApplicationException with the method name and
' the original exception as inner exception.
Partial Friend NotInheritable Class clsDbiInventoryNewJob

#Region " Insert methods "

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary>
    Friend Overloads Shared Function Insert(ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime) As Long
        ' Everything that can fail, from opening the connection through reading the key, sits
        ' inside this Try, so the caller sees a single ApplicationException type for driver, SQL
        ' and conversion errors alike.
        Try
            ' The ID column is left out of the column list, so the server supplies the key for the
            ' new row, and the value is read back further down.
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"
            ' The connection is created and owned here, and the Using block disposes it even when
            ' an exception leaves the block early.
            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Do the insert
                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' SqlDbType.DateTime only holds dates from 1753-01-01 to 9999-12-31, so an
                    ' unset DateTime (DateTime.MinValue, year 1) fails when the command runs and
                    ' reaches the caller as the wrapped ApplicationException.
                    scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                    ' NVarChar is added without a size, so the parameter length is taken from the
                    ' string value. A string argument of Nothing leaves the parameter value null,
                    ' and ADO.NET then treats the parameter as not supplied, so the insert fails.
                    scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                    scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                    scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                    scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                    scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                    scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                    ' The insert has to run before the identity query, and on this same open
                    ' connection, because @@Identity reports the last identity value produced in
                    ' the connection's session.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Get back the Id that was generated
                Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                    ' ExecuteScalar returns the identity as a Decimal, and CType narrows it to
                    ' Long. If no identity value exists in the session, the scalar is DBNull, the
                    ' cast throws InvalidCastException, and the Catch below wraps it.
                    Insert = CType(scCommand.ExecuteScalar, Long)
                End Using

                ' Closing here returns the connection to the pool before the Using block disposes
                ' it.
                scConnection.Close()
            End Using

        Catch ErrorException As System.Threading.ThreadAbortException
            ' This Catch must stay above the System.Exception catch. Otherwise a thread abort
            ' would be caught there and wrapped in ApplicationException instead of propagating
            ' unchanged.
            Throw
        Catch ErrorException As System.Exception
            ' The message combines the method name, the table and the original message, and the
            ' original exception is kept as InnerException so its stack trace is not lost.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Function

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary><remarks>The data provided by the primary key is inserted into the table.</remarks>
    Friend Overloads Shared Sub Insert(ByVal lngInventoryNewJobID As Long, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime)
        Try
            ' This overload writes the caller's InventoryNewJobID along with the other columns. It
            ' does no lookup first, so an ID that collides with an existing row fails only if the
            ' column has a key or unique constraint.
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobID, @InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"
            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                ' Do the insert
                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' BigInt matches the 64-bit Long parameter, so every Long value binds without
                    ' conversion.
                    scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                    scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                    scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                    scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                    scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                    scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                    scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                    scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                    ' No identity query follows this insert, because the caller already knows the
                    ' key it supplied.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary><remarks>Returns result with the primary key inserted.</remarks>
    Friend Overloads Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime) As Long
        Try
            ' The caller owns scConnection, and it must already be open. This method neither opens
            ' nor closes it, so the connection stays usable for further calls such as a later
            ' Update on the returned ID.
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"

            ' Do the insert
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                ' The insert and the @@Identity query run back to back on the caller's connection.
                ' Anything the caller runs on that connection in between would not affect this,
                ' since both commands execute within this one call.
                scCommand.ExecuteNonQuery()
            End Using

            ' Get back the Id that was generated
            Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' This has the same Decimal-to-Long conversion as the self-connecting overload. A
                ' DBNull result fails the cast and is wrapped below.
                Insert = CType(scCommand.ExecuteScalar, Long)
            End Using

        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Function

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary><remarks>The data provided by the primary key is inserted into the table.</remarks>
    Friend Overloads Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewJobID As Long, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime)
        Try
            ' The command is bound only to the connection. If the caller has begun a local
            ' transaction on scConnection, SqlCommand refuses to execute without that transaction
            ' set, so such callers need the transaction overload.
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobID, @InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                scCommand.ExecuteNonQuery()
            End Using
        Catch ErrorException As System.Threading.ThreadAbortException
            ' The abort is rethrown as-is, matching every other overload in this class.
            Throw
        Catch ErrorException As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary><remarks>Returns result with the primary key inserted.</remarks>
    Friend Overloads Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime) As Long
        Try
            ' Both commands in this overload get stTransaction, so the new row and its key read
            ' belong to the caller's transaction. The row disappears if the caller rolls back.
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"

            ' Do the insert
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                scCommand.ExecuteNonQuery()
            End Using

            ' Get back the Id that was generated
            Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The identity query is also given the transaction. A command on a connection with
                ' a pending local transaction must carry it, or execution throws before the key
                ' can be read.
                Insert = CType(scCommand.ExecuteScalar, Long)
            End Using

        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            ' Errors are wrapped here but no rollback is attempted. The transaction stays open,
            ' and the caller decides whether to commit or roll back.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Function

    ''' <summary>Inserts a record into the "iInventoryNewJob" table.</summary><remarks>The data provided by the primary key is inserted into the table.</remarks>
    Friend Overloads Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal stTransaction As System.Data.SqlClient.SqlTransaction, ByVal lngInventoryNewJobID As Long, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime)
        Try
            Dim strSQL As String = "INSERT INTO [iInventoryNewJob] ([InventoryNewJobID], [InventoryNewJobDate], [InventoryNewJobUserName], [InventoryNewJobNo], [InventoryNewJobSite], [InventoryNewJobLocation], [InventoryNewJobStartDate], [InventoryNewJobFinishDate]) VALUES (@InventoryNewJobID, @InventoryNewJobDate, @InventoryNewJobUserName, @InventoryNewJobNo, @InventoryNewJobSite, @InventoryNewJobLocation, @InventoryNewJobStartDate, @InventoryNewJobFinishDate)"
            ' This overload inserts a caller-chosen ID inside the caller's transaction. Connection
            ' state and transaction lifetime are both left to the caller.
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                scCommand.ExecuteNonQuery()
            End Using
        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            ' It uses the same wrapping as the other Insert overloads, so the message alone does
            ' not reveal which overload failed.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Insert: Error inserting record to table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

#End Region

#Region " Update methods "

    ''' <summary>Updates a record in the "iInventoryNewJob" table.</summary>
    Friend Shared Sub Update(ByVal lngInventoryNewJobID As Long, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime)
        Try
            ' Every non-key column is overwritten with the arguments, so a caller changing one
            ' field must pass the current values of the others. An ID that matches no row updates
            ' zero rows without raising an error, and the affected-row count from ExecuteNonQuery
            ' is discarded.
            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET [InventoryNewJobDate] = @InventoryNewJobDate, [InventoryNewJobUserName] = @InventoryNewJobUserName, [InventoryNewJobNo] = @InventoryNewJobNo, [InventoryNewJobSite] = @InventoryNewJobSite, [InventoryNewJobLocation] = @InventoryNewJobLocation, [InventoryNewJobStartDate] = @InventoryNewJobStartDate, [InventoryNewJobFinishDate] = @InventoryNewJobFinishDate WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' The key parameter is bound only for the WHERE clause and is never written
                    ' into the SET list.
                    scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                    scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                    scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                    scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                    scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                    scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                    scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                    scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                    ' The return value, the number of rows changed, is not checked, so zero and
                    ' one look the same to the caller.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            ' Update failures carry their own prefix, which tells them apart from insert failures
            ' in logs.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating record in table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

    ''' <summary>Updates a record in the "iInventoryNewJob" table.</summary><remarks>Only the fields specified in the parameters are updated in the table.</remarks>
    Friend Shared Sub Update(ByVal lngInventoryNewJobID As Long, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)
        ' Each entry collects one "column = parameter" pair for the SET clause. The list is built
        ' before the Try, but filling it happens inside, so a bad name is still wrapped.
        Dim cfldsUpdateFields As New System.Collections.Generic.List(Of String)
        Try
            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                ' The column name is derived from the parameter name, so the leading "@" is
                ' required both for SQL Server to bind the parameter and for the derivation below
                ' to work. The first bad name stops the whole update before any connection opens.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' For a parameter named "@InventoryNewJobSite", TrimStart removes the "@" and the
                ' entry becomes "[InventoryNewJobSite] = @InventoryNewJobSite". Each parameter
                ' name must therefore equal a column name of the table.
                cfldsUpdateFields.Add("[" & prmParam.ParameterName.TrimStart("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' With two parameters, @InventoryNewJobSite and @InventoryNewJobLocation, the
            ' statement reads "UPDATE [iInventoryNewJob] SET [InventoryNewJobSite] =
            ' @InventoryNewJobSite, [InventoryNewJobLocation] = @InventoryNewJobLocation WHERE
            ' [InventoryNewJobID] = @InventoryNewJobID". With no parameters the SET list is empty,
            ' the server rejects the statement, and the error comes back wrapped.
            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET " & String.Join(", ", cfldsUpdateFields.ToArray()) & " WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                    ' The key is bound here rather than taken from aspParams, because the WHERE
                    ' clause always refers to @InventoryNewJobID.
                    scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                    ' The caller's parameter objects are attached unchanged, so their SqlDbType,
                    ' size and value are whatever the caller set. A parameter whose value is left
                    ' null counts as not supplied and fails the update.
                    scCommand.Parameters.AddRange(aspParams)
                    scCommand.ExecuteNonQuery()
                End Using
                ' The connection is closed only after the update has run. Disposal at End Using
                ' covers the exception path.
                scConnection.Close()
            End Using

        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating record in table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

    ''' <summary>Updates a record in the "iInventoryNewJob" table.</summary>
    Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewJobID As Long, ByVal dtInventoryNewJobDate As System.DateTime, ByVal strInventoryNewJobUserName As String, ByVal strInventoryNewJobNo As String, ByVal strInventoryNewJobSite As String, ByVal strInventoryNewJobLocation As String, ByVal dtInventoryNewJobStartDate As System.DateTime, ByVal dtInventoryNewJobFinishDate As System.DateTime)
        Try
            ' This version overwrites every column through the caller's already-open connection.
            ' It is not given a transaction, so it cannot run on a connection with a pending local
            ' transaction.
            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET [InventoryNewJobDate] = @InventoryNewJobDate, [InventoryNewJobUserName] = @InventoryNewJobUserName, [InventoryNewJobNo] = @InventoryNewJobNo, [InventoryNewJobSite] = @InventoryNewJobSite, [InventoryNewJobLocation] = @InventoryNewJobLocation, [InventoryNewJobStartDate] = @InventoryNewJobStartDate, [InventoryNewJobFinishDate] = @InventoryNewJobFinishDate WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                scCommand.Parameters.Add("@InventoryNewJobDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobDate
                scCommand.Parameters.Add("@InventoryNewJobUserName", Data.SqlDbType.NVarChar).Value = strInventoryNewJobUserName
                scCommand.Parameters.Add("@InventoryNewJobNo", Data.SqlDbType.NVarChar).Value = strInventoryNewJobNo
                scCommand.Parameters.Add("@InventoryNewJobSite", Data.SqlDbType.NVarChar).Value = strInventoryNewJobSite
                scCommand.Parameters.Add("@InventoryNewJobLocation", Data.SqlDbType.NVarChar).Value = strInventoryNewJobLocation
                scCommand.Parameters.Add("@InventoryNewJobStartDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobStartDate
                scCommand.Parameters.Add("@InventoryNewJobFinishDate", Data.SqlDbType.DateTime).Value = dtInventoryNewJobFinishDate
                ' An ID with no matching row leaves the table unchanged and raises nothing.
                scCommand.ExecuteNonQuery()
            End Using
        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating record in table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

    ''' <summary>Updates a record in the "iInventoryNewJob" table.</summary><remarks>Only the fields specified in the parameters are updated in the table.</remarks>
    Friend Shared Sub Update(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngInventoryNewJobID As Long, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)
        ' This builds the same SET list as the self-connecting partial update, but runs through
        ' the caller's open connection.
        Dim cfldsUpdateFields As New System.Collections.Generic.List(Of String)
        Try
            For Each prmParam As System.Data.SqlClient.SqlParameter In aspParams
                ' A name without "@" aborts the update before the command is created, so nothing
                ' is sent to the server.
                If Not prmParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                End If
                ' The same derivation applies: "@InventoryNewJobLocation" becomes
                ' "[InventoryNewJobLocation] = @InventoryNewJobLocation".
                cfldsUpdateFields.Add("[" & prmParam.ParameterName.TrimStart("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' Columns appear in the SET clause in the order the parameters were passed. The order
            ' does not change the result, since each column is assigned from its own parameter.
            Dim strSQL As String = "UPDATE [iInventoryNewJob] SET " & String.Join(", ", cfldsUpdateFields.ToArray()) & " WHERE [InventoryNewJobID] = @InventoryNewJobID"
            Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.Add("@InventoryNewJobID", Data.SqlDbType.BigInt).Value = lngInventoryNewJobID
                ' The parameters added here must match the SET list built above name for name,
                ' because the command binds them by name when it executes.
                scCommand.Parameters.AddRange(aspParams)
                scCommand.ExecuteNonQuery()
            End Using
        Catch ErrorException As System.Threading.ThreadAbortException
            Throw
        Catch ErrorException As System.Exception
            ' The wrapped message is the same as in the other Update overloads, and the original
            ' exception is kept as InnerException.
            Throw New System.ApplicationException("clsDbiInventoryNewJob.Update: Error updating record in table ""iInventoryNewJob"": " & ErrorException.Message, ErrorException)
        End Try
    End Sub

#End Region

End Class
