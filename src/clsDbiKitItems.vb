' Reads and writes rows of the iKitItems table in SQL Server through ADO.NET: overloads insert a
' kit item row, update one by KitItemID, and fetch the first matching row. Insert and Update each
' come in three forms. One opens and disposes its own connection from
' ApplicationVariables.gConnectionString, one runs on a caller's already open connection, and one
' also enlists the caller's SqlTransaction. The Insert overloads without a KitItemID argument read
' the generated key back with SELECT @@Identity on the same connection. The ParamArray forms turn
' each SqlParameter's name, minus its leading '@', into a column name, and any failure other than
' a thread abort is rethrown as an ApplicationException that wraps the original error.
#Region " Imports "

Imports System.Data.SqlClient

#End Region 'Imports
Partial Friend NotInheritable Class clsDbiKitItems

#Region " Insert Methods "

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <returns>Record's Auto Number ID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32) As Int64
        ' Opens its own connection, inserts the three non-key columns, then asks that same
        ' connection for the identity value, so the returned ID comes from this call's session;
        ' the connection is disposed before returning.
        Try
            ' KitItemID is left out of the column list and read back afterwards rather than
            ' supplied, and the values travel as named parameters, so the statement text never
            ' changes.
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            ' The Using block disposes the connection on every path, including when
            ' ExecuteNonQuery throws and the Close below is skipped.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opening the connection here means it belongs to this call alone, so no other
                ' command can run on its session between the insert and the identity read.
                scConnection.Open()

                'Insert the record.
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    ' Each SqlDbType follows the argument's width: Int32 values are sent as Int
                    ' and the Int64 item ID as BigInt.
                    cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                    ' The affected-row count is discarded; the insert counts as done whenever no
                    ' exception is raised.
                    cmdCommand.ExecuteNonQuery()
                End Using

                'Retrieve this record's Auto Number ID.
                Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)
                    ' @@Identity is scoped to the session, so it has to run on this same open
                    ' connection after the insert. If the session has produced no identity value
                    ' the scalar is DBNull and CLng throws, which surfaces as the
                    ' ApplicationException below.
                    Insert = CLng(cmdIdentity.ExecuteScalar)
                End Using

                scConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            ' A thread abort is rethrown untouched so the wrapper below does not disguise it as a
            ' data error.
            Throw
        Catch Ex As Exception
            ' Every other failure, from opening the connection to reading the identity, is wrapped
            ' with the method name and the server message, and the original is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Works like the identity-returning form, but the caller supplies KitItemID, so nothing is
        ' read back and the method returns no value.
        Try
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitItemID, " _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Insert the record.
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    ' The key goes as BigInt to match its Int64 argument, the same type the Update
                    ' and identity paths use for KitItemID.
                    cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                    cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                    cmdCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <returns>Record's Auto Number ID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32) As Int64
        ' Runs on the caller's connection, which must already be open. The method neither opens
        ' nor closes it, so the caller owns its lifetime and can run several inserts on one
        ' connection.
        Try
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            'Insert the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

            'Retrieve this record's Auto Number ID.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection)
                ' The identity is read right after the insert on the same caller connection, so
                ' the value comes from this insert's session.
                Insert = CLng(cmdIdentity.ExecuteScalar)
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Inserts with an explicit key on the caller's open connection and leaves that connection
        ' open for the caller afterwards.
        Try
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitItemID, " _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            'Insert the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <returns>Record's Auto Number ID.</returns>
    ''' <remarks></remarks>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32) As Int64
        ' Both commands are bound to stTransaction, which must belong to scConnection. ADO.NET
        ' refuses to execute a command on a connection with a pending local transaction unless the
        ' command carries that transaction. Commit or rollback is left to the caller, so a
        ' rollback also removes this row.
        Try
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            'Insert the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

            'Retrieve this record's Auto Number ID.
            Using cmdIdentity As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' The identity read is enlisted in the same transaction as the insert; without it
                ' ADO.NET would refuse to execute this command on the connection.
                Insert = CLng(cmdIdentity.ExecuteScalar)
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            ' The transaction is not rolled back here; the caller decides its fate after catching
            ' the wrapped exception.
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a record into the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Inserts with an explicit key inside the caller's transaction and reads nothing back.
        Try
            Dim strSQL As String = "INSERT INTO [iKitItems] (" _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & ") VALUES (" _
             & "@KitItemID, " _
             & "@KitID, " _
             & "@ItemID, " _
             & "@KitItemQuantity" _
             & ")"

            'Insert the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Insert: Error inserting record to table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

#End Region 'Insert Methods

#Region " Update Methods "

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Overwrites KitID, ItemID and KitItemQuantity of the row whose KitItemID matches. The
        ' affected-row count is discarded, so a key that matches no row updates nothing and raises
        ' no error.
        Try
            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & "[KitID] = @KitID, " _
             & "[ItemID] = @ItemID, " _
             & "[KitItemQuantity] = @KitItemQuantity" _
             & " WHERE [KitItemID] = @KitItemID"

            ' A new connection per call means this update is not part of any caller transaction
            ' and takes effect on its own.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Update the record.
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    ' The key parameter is added first, but SqlClient binds parameters by name, so
                    ' the order of the Add calls need not follow the statement text.
                    cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                    cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                    cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                    cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                    cmdCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks>The "lngKitItemID" parameter and the key field must not be in the "aspParams" parameter.</remarks>
    Friend Shared Sub Update(ByVal lngKitItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)
        ' Updates only the columns passed in aspParams. It builds the SET list from their names
        ' and binds each parameter with its own type and value.
        Try
            Dim slFields As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                ' The name must start with '@' because it serves twice: stripped, it becomes the
                ' column name, and whole, it is the placeholder in the SQL text.
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' For example, @KitItemQuantity becomes [KitItemQuantity] = @KitItemQuantity,
                ' because TrimStart strips only the leading '@'.
                slFields.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' With @KitID = 5 and @KitItemQuantity = 3 the text is UPDATE [iKitItems] SET [KitID]
            ' = @KitID, [KitItemQuantity] = @KitItemQuantity WHERE [KitItemID] = @KitItemID. With
            ' no parameters the SET list is empty, the server rejects the statement, and the error
            ' arrives wrapped below.
            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & String.Join(", ", slFields.ToArray) _
             & " WHERE [KitItemID] = @KitItemID"

            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Update the record.
                Using cmdCommand As New SqlCommand(strSQL, scConnection)
                    cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                    ' AddRange attaches the caller's SqlParameter objects to this command's
                    ' collection. ADO.NET does not let one SqlParameter belong to two collections,
                    ' so each call needs fresh parameter objects.
                    cmdCommand.Parameters.AddRange(aspParams)
                    cmdCommand.ExecuteNonQuery()
                End Using

                scConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Runs the fixed-column update on the caller's open connection and leaves that connection
        ' open.
        Try
            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & "[KitID] = @KitID, " _
             & "[ItemID] = @ItemID, " _
             & "[KitItemQuantity] = @KitItemQuantity" _
             & " WHERE [KitItemID] = @KitItemID"

            'Update the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks>The "lngKitItemID" parameter and the key field must not be in the "aspParams" parameter.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)
        ' Runs the column-list update on the caller's open connection; the SET list is built the
        ' same way as in the overload that opens its own connection.
        Try
            Dim slFields As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                slFields.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & String.Join(", ", slFields.ToArray) _
             & " WHERE [KitItemID] = @KitItemID"

            'Update the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection)
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                ' Column names come from the parameter names, so every supplied parameter must
                ' name an existing column or the server rejects the whole statement.
                cmdCommand.Parameters.AddRange(aspParams)
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngKitItemID As Int64, ByVal intKitID As Int32, ByVal lngItemID As Int64, ByVal intKitItemQuantity As Int32)
        ' Runs the fixed-column update inside the caller's transaction, so it commits or rolls
        ' back with the rest of that transaction.
        Try
            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & "[KitID] = @KitID, " _
             & "[ItemID] = @ItemID, " _
             & "[KitItemQuantity] = @KitItemQuantity" _
             & " WHERE [KitItemID] = @KitItemID"

            'Update the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                cmdCommand.Parameters.Add("@KitID", SqlDbType.Int).Value = intKitID
                cmdCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
                cmdCommand.Parameters.Add("@KitItemQuantity", SqlDbType.Int).Value = intKitItemQuantity
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates a record in the "iKitItems" table.
    ''' </summary>
    ''' <remarks>The "lngKitItemID" parameter and the key field must not be in the "aspParams" parameter.</remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngKitItemID As Int64, ByVal ParamArray aspParams() As SqlParameter)
        ' Runs the column-list update inside the caller's transaction; stTransaction must belong
        ' to scConnection.
        Try
            Dim slFields As New List(Of String)
            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                slFields.Add("[" & spCurrent.ParameterName.TrimStart("@"c) & "] = " & spCurrent.ParameterName)
            Next

            Dim strSQL As String = "UPDATE [iKitItems] SET " _
             & String.Join(", ", slFields.ToArray) _
             & " WHERE [KitItemID] = @KitItemID"

            'Update the record.
            Using cmdCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The key is bound under the name @KitItemID, so a parameter of that name inside
                ' aspParams would collide with it in the same collection.
                cmdCommand.Parameters.Add("@KitItemID", SqlDbType.BigInt).Value = lngKitItemID
                cmdCommand.Parameters.AddRange(aspParams)
                cmdCommand.ExecuteNonQuery()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.Update: Error updating record in table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Sub

#End Region 'Update Methods

#Region " Select Methods "

    ''' <summary>
    ''' Includes all columns in the "iKitItems" table.
    ''' </summary>
    ''' <returns>Returns a single Data Row of "iKitItems" values. Returns Nothing if not found.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow() As clsDriKitItems
        ' Starting from Nothing makes an empty result set the "not found" outcome rather than an
        ' error.
        GetDataRow = Nothing

        Try
            ' There is no WHERE or ORDER BY, so the whole table is read and the returned row is
            ' whichever one the server sends first.
            Dim strSQL As String = "SELECT " _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & " FROM [iKitItems]"

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                'Execute the Command and fill the DataTable.
                Using cmdCommand As New SqlCommand(strSQL, cnConnection)
                    ' The adapter fills a clsDtiKitItems so the columns arrive in that table's
                    ' shape, and only row 0 is kept and returned.
                    Using daDataReader As New SqlDataAdapter(cmdCommand)
                        Using dtDataTable As New clsDtiKitItems
                            ' Fill finds the connection already open, uses it as it is and leaves
                            ' it open for the Close below.
                            daDataReader.Fill(dtDataTable)

                            'Check if the record exists.
                            If dtDataTable.Rows.Count > 0 Then GetDataRow = dtDataTable.Rows(0) 'If Found Then assign the values to the Data Row.
                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Includes all columns in the "iKitItems" table.
    ''' </summary>
    ''' <returns>Returns a single Data Row of "iKitItems" values. Returns Nothing if not found.</returns>
    ''' <remarks>DO NOT enclose any parameters with wildcard characters (*,%,_,[]) as the search
    ''' will be made using the equal(=) operator.</remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems
        ' Fetches the first row whose columns equal every supplied parameter value.
        GetDataRow = Nothing

        Try
            Dim slFields As New List(Of String)
            Dim strSQL As String = "SELECT " _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & " FROM [iKitItems]"

            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Trim removes '@' from both ends of the name, so @ItemID becomes [ItemID] =
                ' @ItemID.
                slFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' Conditions are joined with AND: @KitID = 7 and @ItemID = 42 give WHERE [KitID] =
            ' @KitID AND [ItemID] = @ItemID. With no parameters no WHERE is added, and the call
            ' behaves like the parameterless overload.
            If slFields.Count > 0 Then strSQL &= " WHERE " & Join(slFields.ToArray, " AND ")

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                'Execute the Command and fill the DataTable.
                Using cmdCommand As New SqlCommand(strSQL, cnConnection)
                    ' The values are bound here, after the text was built from the same names, so
                    ' each name appears unchanged in both the SQL and the collection.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daDataReader As New SqlDataAdapter(cmdCommand)
                        Using dtDataTable As New clsDtiKitItems
                            daDataReader.Fill(dtDataTable)

                            'Check if the record exists.
                            If dtDataTable.Rows.Count > 0 Then GetDataRow = dtDataTable.Rows(0) 'If Found Then assign the values to the Data Row.
                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

    ''' <summary>
    ''' Includes all columns in the "iKitItems" table.
    ''' </summary>
    ''' <returns>Returns a single Data Row of "iKitItems" values. Returns Nothing if not found.</returns>
    ''' <remarks>String type parameters are compared with the "like" operator, so they may be
    ''' enclosed with wildcard characters (%,_,[]). All other parameters are compared with
    ''' the equal(=) operator.</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems
        ' Does the same lookup as GetDataRow, but picks the operator for each parameter from the
        ' runtime type of its Value.
        GetDataRowLike = Nothing

        Try
            Dim slFields As New List(Of String)
            Dim strSQL As String = "SELECT " _
             & "[KitItemID], " _
             & "[KitID], " _
             & "[ItemID], " _
             & "[KitItemQuantity]" _
             & " FROM [iKitItems]"

            For Each spCurrent As SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Only a String value selects LIKE, so a parameter @KitID holding the string "1%"
                ' gives [KitID] LIKE @KitID. An Int64, Nothing or DBNull value is not a String and
                ' falls to the equality branch.
                If TypeOf spCurrent.Value Is String Then
                    slFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    slFields.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next

            ' Mixed LIKE and equality conditions are still joined with AND, so a row must meet all
            ' of them; with no parameters there is no filter at all.
            If slFields.Count > 0 Then strSQL &= " WHERE " & Join(slFields.ToArray, " AND ")

            Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                cnConnection.Open()

                'Execute the Command and fill the DataTable.
                Using cmdCommand As New SqlCommand(strSQL, cnConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using daDataReader As New SqlDataAdapter(cmdCommand)
                        Using dtDataTable As New clsDtiKitItems
                            ' As in the other lookups, only the first filled row is returned, and
                            ' no ORDER BY decides which row that is.
                            daDataReader.Fill(dtDataTable)

                            'Check if the record exists.
                            If dtDataTable.Rows.Count > 0 Then GetDataRowLike = dtDataTable.Rows(0) 'If Found Then assign the values to the Data Row.
                        End Using
                    End Using
                End Using

                cnConnection.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & Ex.Message, Ex)
        End Try
    End Function

#End Region 'Select Methods

End Class
