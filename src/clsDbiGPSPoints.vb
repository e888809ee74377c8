' Wraps every read and write against the iGPSPoints table as shared methods that each build a
' fixed or generated SQL text, bind typed parameters and run it through SqlClient. The Insert and
' Update overloads come in three kinds. Some open and close their own connection from
' ApplicationVariables.gConnectionString. Some run on a connection the caller has already opened,
' and some also enlist the command in the caller's transaction so it commits or rolls back with
' the caller's other work. Insert overloads without an id argument create the key with
' Guid.NewGuid and return it, while the rest take the key from the caller. Each method lets
' ThreadAbortException pass through and wraps any other failure in an ApplicationException that
' names the method and table and keeps the cause as InnerException, while GetDataRow reads the
' table through a data adapter and hands back only its first row.
Partial Friend NotInheritable Class clsDbiGPSPoints

    #Region "Insert Methods"

    ''' <summary>
    ''' Inserts a new row in the iGPSPoints table.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String) As Guid
        ' Everything from building the SQL to running it sits inside the Try, so a connection
        ' failure, a rejected value or a server error all leave this method as the
        ' ApplicationException built at the bottom.
        Try
            ' The column list and the VALUES list must stay in the same order and match the seven
            ' parameter names added below; the key value is always supplied by this code rather
            ' than by the server.
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            ' The key is made on the client before the insert runs, so it can be returned without
            ' reading it back; it is only returned if ExecuteNonQuery succeeds, since any
            ' exception skips the Return.
            Dim guidGPSPointsID As Guid = Guid.NewGuid()

            ' This overload owns its connection: it is opened here from the global connection
            ' string and disposed by the Using block even when the insert throws, so nothing stays
            ' open after an error.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                    ' Each parameter is typed explicitly rather than inferred from its value; the
                    ' GUID goes in as UniqueIdentifier and ItemID as BigInt, which matches the
                    ' 64-bit range of the Long argument.
                    scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                    ' SqlDbType.DateTime only accepts dates from the year 1753 onward, so a
                    ' default DateTime (year 1) fails at execution and surfaces as the wrapped
                    ' ApplicationException.
                    scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                    scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                    scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    ' No size is given for the NVarChar parameter, so SqlClient sizes it from the
                    ' string passed in; any length limit is enforced by the column itself.
                    scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                    ' The affected-row count is discarded; a failed insert is noticed only through
                    ' the exception ExecuteNonQuery throws when the server rejects the row.
                    scCommand.ExecuteNonQuery()
                End Using
                ' The enclosing Using would also close the connection when it is disposed; either
                ' way the connection is released before the id is returned.
                scConnection.Close()
            End Using

            'Return Active GPSPointsID
            Return guidGPSPointsID

        Catch exThread As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so that an aborting thread is not turned
            ' into an ordinary ApplicationException by the catch below.
            Throw
        Catch ex As Exception
            ' Other failures get the method and table name prefixed to the original message, and
            ' the original is kept as InnerException; a cause with message X becomes
            ' "clsDbiGPSPoints.Insert: Error inserting record to table "iGPSPoints": X".
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new row in the iGPSPoints table using the specified primary key value.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)
        ' Same flow as the key-generating Insert above, except the caller supplies GPSPointsID, so
        ' the caller can know the key before the row exists.
        Try
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                    ' Because the key comes from the caller, reusing an id already in the table is
                    ' rejected by the server if GPSPointsID is a unique key, and that comes back
                    ' as the wrapped ApplicationException.
                    scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                    scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                    scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                    scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                    ' Nothing is returned; the caller already holds the key it passed in.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message text is identical across all Insert overloads, so the exception alone
            ' does not show which overload failed.
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert a new row in the iGPSPoints table.
    ''' </summary><remarks>Requires an active SqlClient connection as a parameter so operations can be part of larger transactions.</remarks>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String) As Guid
        ' This overload runs on the caller's connection, which must already be open; it neither
        ' opens nor closes it, so the caller decides when the connection ends and can run several
        ' calls on it.
        Try
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            Dim guidGPSPointsID As Guid = Guid.NewGuid()

            ' The command is created without a transaction; if the caller has begun a local
            ' SqlTransaction on this connection, SqlClient refuses to run a command that lacks it,
            ' so such callers need the overloads taking stTransaction.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                ' If scConnection is not open, ExecuteNonQuery throws InvalidOperationException,
                ' which the catch below wraps like any database error.
                scCommand.ExecuteNonQuery()
            End Using

            'Return Active GPSPointsID
            Return guidGPSPointsID

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new row in the iGPSPoints table using the specified primary key value.
    ''' </summary><remarks>Requires an active SqlClient connection as a parameter so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)
        ' Combines a caller-supplied key with a caller-owned open connection; the connection stays
        ' open afterwards whether or not the insert succeeds.
        Try
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert a new row in the iGPSPoints table.
    ''' </summary><remarks>Requires an active SqlClient connection and transaction as parameters so operations can be part of larger transactions.</remarks>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String) As Guid
        ' Runs on the caller's connection inside the caller's transaction, so the new row is only
        ' permanent once the caller commits; after a rollback the returned GUID refers to a row
        ' that does not exist.
        Try
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            Dim guidGPSPointsID As Guid = Guid.NewGuid()

            ' Passing stTransaction to the constructor enlists the command; the transaction must
            ' belong to scConnection, or SqlClient rejects the command when it executes.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                scCommand.ExecuteNonQuery()
            End Using

            'Return Active GPSPointsID
            Return guidGPSPointsID

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new row in the iGPSPoints table using the specified primary key value.
    ''' </summary><remarks>Requires an active SqlClient connection and transaction as parameters so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)
        ' Caller-keyed form of the transactional Insert; commit and rollback stay with the caller,
        ' and a failure here does not roll anything back on its own.
        Try
            Dim strCommand As String = "INSERT INTO [iGPSPoints] (" & _
                "[GPSPointsID], " & _
                "[GPSPointsDate], " & _
                "[GPSPointsLatitude], " & _
                "[GPSPointsLongitude], " & _
                "[TaskID], " & _
                "[ItemID], " & _
                "[GPSPointsSerialNumber]) " & _
                    "VALUES (@GPSPointsID, @GPSPointsDate, @GPSPointsLatitude, @GPSPointsLongitude, @TaskID, @ItemID, @GPSPointsSerialNumber)"

            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Insert: Error inserting record to table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    #End Region

    #Region "Update Methods"

    ''' <summary>
    ''' Updates the currently-selected iGPSPoints record in the database.
    ''' </summary>
    Friend Shared Sub Update( _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)

        ' Writes all six non-key columns of the row whose GPSPointsID matches; every column is
        ' overwritten, so a caller changing one value must still pass the current values of the
        ' others.
        Try
            ' The WHERE clause matches on GPSPointsID only; if no row has that id, the statement
            ' changes nothing and raises no error, since the affected-row count is not checked.
            Dim strCommand As String = "UPDATE [iGPSPoints] SET [GPSPointsDate] = " & _
                "@GPSPointsDate, [GPSPointsLatitude] = @GPSPointsLatitude, [GPSPointsLongitude] = " & _
                "@GPSPointsLongitude, [TaskID] = @TaskID, [ItemID] = @ItemID, [GPSPointsSerialNumber]" & _
                " = @GPSPointsSerialNumber WHERE [GPSPointsID] = @GPSPointsID"
            ' As with the self-connecting Insert, the connection lives only for this one statement
            ' and is disposed even on failure.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                    scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                    scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                    scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                    scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                    scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                    scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates specified values for the currently-selected iGPSPoints record in the database.
    ''' </summary>
    ''' <remarks>You can pass one or more SqlParameter objects specifying the column name and new value to be updated.</remarks>
    Friend Shared Sub Update( _
            ByVal guidGPSPointsID As Guid, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Collects one "[column] = @parameter" fragment per supplied parameter; these become the
        ' SET list.
        Dim lstParams As New List(Of String)

        Try
            ' For each parameter, the column name is its ParameterName without the leading @, so a
            ' parameter named @GPSPointsLatitude sets [GPSPointsLatitude]; the name must therefore
            ' match a column exactly.
            For Each sp As SqlClient.SqlParameter In aspParams
                ' This check runs before any SQL is built or sent; its ApplicationException is
                ' caught by the general catch below and wrapped again, so the caller sees the
                ' Update prefix followed by "Parameter name missing leading '@'...".
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' TrimStart strips the leading @ for the bracketed column name while the
                ' right-hand side keeps the full name; "@ItemID" yields "[ItemID] = @ItemID".
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            ' Parameters @ItemID and @TaskID give "UPDATE [iGPSPoints] SET [ItemID] = @ItemID,
            ' [TaskID] = @TaskID WHERE [GPSPointsID] = @GPSPointsID". With no parameters the SET
            ' list is empty, so the server rejects the text and the error comes back wrapped.
            Dim strCommand As String = "UPDATE [iGPSPoints] SET " & Join(lstParams.ToArray, ", ") & _
                " WHERE [GPSPointsID] = @GPSPointsID"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                    ' The key is bound under the fixed name @GPSPointsID that the WHERE clause
                    ' refers to.
                    scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID

                    ' The caller's SqlParameter objects are added as they are, with whatever type
                    ' and value the caller set; SqlClient rejects a parameter already held by
                    ' another command's collection, so each call needs parameter objects not
                    ' attached to an earlier command.
                    scCommand.Parameters.AddRange(aspParams)

                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the currently-selected iGPSPoints record in the database.
    ''' </summary>
    ''' <remarks>Requires an active SqlClient connection as a parameter so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)

        ' Full-row update on the caller's open connection; the connection is left open and no
        ' transaction is attached, so a pending local transaction on it causes the same rejection
        ' as in the connection-only Insert.
        Try
            Dim strCommand As String = "UPDATE [iGPSPoints] SET [GPSPointsDate] = " & _
                "@GPSPointsDate, [GPSPointsLatitude] = @GPSPointsLatitude, [GPSPointsLongitude] = " & _
                "@GPSPointsLongitude, [TaskID] = @TaskID, [ItemID] = @ItemID, [GPSPointsSerialNumber]" & _
                " = @GPSPointsSerialNumber WHERE [GPSPointsID] = @GPSPointsID"
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates specified values for the currently-selected iGPSPoints record in the database.
    ''' </summary>
    ''' <remarks>You can pass one or more SqlParameter objects specifying the column name and new value to be updated. 
    ''' Requires an active SqlClient connection as a parameter so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal guidGPSPointsID As Guid, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Builds the SET list in the same way as the self-connecting partial Update; only where
        ' the command runs differs.
        Dim lstParams As New List(Of String)

        Try
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            Dim strCommand As String = "UPDATE [iGPSPoints] SET " & Join(lstParams.ToArray, ", ") & _
                " WHERE [GPSPointsID] = @GPSPointsID"

            ' Runs on the caller's open connection without a transaction and leaves that
            ' connection open.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID

                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the currently-selected iGPSPoints record in the database.
    ''' </summary>
    ''' <remarks>Requires an active SqlClient connection and transaction as parameters so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidGPSPointsID As Guid, _
            ByVal dtGPSPointsDate As System.DateTime, _
            ByVal decGPSPointsLatitude As Decimal, _
            ByVal decGPSPointsLongitude As Decimal, _
            ByVal guidTaskID As Guid, _
            ByVal lngItemID As Long, _
            ByVal strGPSPointsSerialNumber As String)

        ' Full-row update enlisted in the caller's transaction; the new values become permanent
        ' only when the caller commits.
        Try
            Dim strCommand As String = "UPDATE [iGPSPoints] SET [GPSPointsDate] = " & _
                "@GPSPointsDate, [GPSPointsLatitude] = @GPSPointsLatitude, [GPSPointsLongitude] = " & _
                "@GPSPointsLongitude, [TaskID] = @TaskID, [ItemID] = @ItemID, [GPSPointsSerialNumber]" & _
                " = @GPSPointsSerialNumber WHERE [GPSPointsID] = @GPSPointsID"
            ' The transaction must belong to scConnection for SqlClient to run the command.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID
                scCommand.Parameters.Add("@GPSPointsDate", SqlDbType.DateTime).Value = dtGPSPointsDate
                scCommand.Parameters.Add("@GPSPointsLatitude", SqlDbType.Decimal).Value = decGPSPointsLatitude
                scCommand.Parameters.Add("@GPSPointsLongitude", SqlDbType.Decimal).Value = decGPSPointsLongitude
                scCommand.Parameters.Add("@TaskID", SqlDbType.UniqueIdentifier).Value = guidTaskID
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                scCommand.Parameters.Add("@GPSPointsSerialNumber", SqlDbType.NVarChar).Value = strGPSPointsSerialNumber

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates specified values for the currently-selected iGPSPoints record in the database.
    ''' </summary>
    ''' <remarks>You can pass one or more SqlParameter objects specifying the column name and new value to be updated. 
    ''' Requires an active SqlClient connection and transaction as parameters so operations can be part of larger transactions.</remarks>
    Friend Shared Sub Update( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal guidGPSPointsID As Guid, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Partial update inside the caller's transaction; a bad parameter name throws before
        ' anything is sent, so the transaction is untouched, while after a server error the
        ' rollback decision is left to the caller.
        Dim lstParams As New List(Of String)

        Try
            For Each sp As SqlClient.SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                lstParams.Add("[" & sp.ParameterName.TrimStart("@"c) & "] = " & sp.ParameterName)
            Next

            Dim strCommand As String = "UPDATE [iGPSPoints] SET " & Join(lstParams.ToArray, ", ") & _
                " WHERE [GPSPointsID] = @GPSPointsID"

            ' The same enlistment as the full-row transactional Update, so both kinds of change
            ' commit or roll back together.
            Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.Add("@GPSPointsID", SqlDbType.UniqueIdentifier).Value = guidGPSPointsID

                scCommand.Parameters.AddRange(aspParams)

                scCommand.ExecuteNonQuery()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGPSPoints.Update: Error updating record in table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Sub

    #End Region


    #Region "Data Methods"

    ''' <summary>
    ''' Returns a clsDriGPSPoints object that represents the first GPSPoints record or nothing if no record was found.
    ''' </summary>
    Friend Shared Function GetDataRow() As clsDriGPSPoints

        ' Stays Nothing unless the query returns at least one row; that is how an empty table is
        ' reported to the caller, without an exception.
        Dim driReturn As clsDriGPSPoints = Nothing

        Try
            ' The query has no WHERE or ORDER BY, so it returns every row and SQL Server gives no
            ' guarantee which one comes first.
            Dim strCommand As String = "SELECT [GPSPointsID], [GPSPointsDate], [GPSPointsLatitude], " & _
                "[GPSPointsLongitude], [TaskID], [ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
                    Using scAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        ' The adapter fills this table with all returned rows; only the first is
                        ' kept, and the table object is disposed at the end of this block.
                        Using dtiGPSPoints As New clsDtiGPSPoints
                            scAdapter.Fill(dtiGPSPoints)
                            ' The count check guards the index, so Rows(0) is only read when at
                            ' least one row came back.
                            If dtiGPSPoints.Rows.Count > 0 Then
                                driReturn = dtiGPSPoints.Rows(0)
                            End If
                        End Using
                    End Using
                End Using
                scConnection.Close()
            End Using

            ' Returns the first row or Nothing; callers must test for Nothing before reading its
            ' columns.
            Return driReturn

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures such as a connection error or a missing table come back with the GetDataRow
            ' prefix and the original exception as InnerException.
            Throw New ApplicationException("clsDbiGPSPoints.GetDataRow: Error retrieving data from table ""iGPSPoints"": " & ex.Message, ex)
        End Try
    End Function

    #End Region

End Class
