Partial Friend NotInheritable Class clsDbiPickingList

#Region "Data access methods: Create (Insert)"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Insert a row in the iPickingList table from supplied values and return the value of the PickingListID column for the newly created row.
	''' </summary>
	''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
	''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
	''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
	''' <param name="lngItemID">ItemID column value in the database.</param>
	''' <returns>Value of the PickingListID column of the newly inserted row.</returns>
	''' -----------------------------------------------------------------------------
    Friend Shared Function Insert(ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long) As Long

        ' The key column is left out of this insert and read back afterwards through @@Identity,
        ' so the server must generate PickingListID for this table.
        Const strSQL As String = "INSERT INTO [iPickingList] ([PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

        Try

            'Create the ADO.NET objects.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				' Both commands below share this one connection because @@Identity only reports
				' identity values created in the same session.
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					'Fill the command parameters collection.
					scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
					' PickingListQty is sent as a 32-bit SQL int, matching the Integer argument.
					scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
					' No size is given, so SqlClient takes the NVarChar size from the length of
					' the string. strPickingListNote must not be Nothing: a parameter whose Value
					' is Nothing rather than DBNull is sent as not supplied, and the statement
					' fails.
					scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

					'Execute the command.
					scCommand.ExecuteNonQuery()

				End Using

				'Return the identity value of the newly inserted row.
				Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
					' @@Identity comes back as a numeric value, and CType converts it to Long.
					' This must run after ExecuteNonQuery on the same connection to return this
					' insert's key.
					Insert = CType(scCommand.ExecuteScalar(), Long)
				End Using

				' End Using would also close the connection, so this Close only makes the release
				' explicit.
				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrown unchanged so a thread abort is not wrapped into the ApplicationException
			' below.
			Throw

		Catch ex As Exception
            ' Every other failure reaches the caller as an ApplicationException that names the
            ' method and table. The original exception is kept as InnerException.
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a row in the iPickingList table from supplied values
    ''' </summary>
    ''' <param name="lngPickingListID">PickingListID column value in the database.</param>
    ''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
    ''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
    ''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
    ''' <param name="lngItemID">ItemID column value in the database.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert(ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        ' The caller supplies the key here, so nothing is read back. A value already used as a key
        ' would make the insert fail if the table enforces unique keys.
        Const strSQL As String = "INSERT INTO [iPickingList] ([PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingListID, @PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

        Try

            'Create the ADO.NET objects.
            Using scConnection As New SqlClient.SqlConnection(gConnectionString)

                ' This overload owns its connection: it is opened here and disposed at End Using.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					'Fill the command parameters collection.
					scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
					scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
					scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
					scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

					'Execute the command.
					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)

        End Try

    End Sub

#End Region

#Region "Data access methods: Create (Insert) overloads that use an existing connection or transaction"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a row in the iPickingList table from supplied values and return the value of the PickingListID column for the newly created row.
    ''' </summary>
    ''' <param name="scConnection">Existing SqlClient.SqlConnection object.</param>
    ''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
    ''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
    ''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
    ''' <param name="lngItemID">ItemID column value in the database.</param>
    ''' <returns>Value of the PickingListID column of the newly inserted row.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long) As Long

        ' The caller owns scConnection. It must already be open, and it is left open. If the
        ' connection has a pending local transaction, use the overload that takes the transaction,
        ' because SqlClient rejects a command without one.
        Const strSQL As String = "INSERT INTO [iPickingList] ([PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

        Try

            'Create the ADO.NET objects.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
				scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
				scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

				'Execute the command.
				scCommand.ExecuteNonQuery()

			End Using

			'Return the identity value of the newly inserted row.
			Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
				' Runs on the caller's connection straight after the insert. Any other statement
				' that creates an identity value on this connection in between would change the
				' result.
				Insert = CType(scCommand.ExecuteScalar(), Long)
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)

        End Try

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Insert a row in the iPickingList table from supplied values
    ''' </summary>
    ''' <param name="scConnection">Existing SqlClient.SqlConnection object.</param>
    ''' <param name="lngPickingListID">PickingListID column value in the database.</param>
    ''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
    ''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
    ''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
    ''' <param name="lngItemID">ItemID column value in the database.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        Dim strSQL As String

        Try

            ' The caller owns scConnection. It must be open and is not closed here.
            strSQL = "INSERT INTO [iPickingList] ([PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingListID, @PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

            'Create the ADO.NET objects.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
				scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
				scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
				scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

				'Execute the command.
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Both the insert and the identity read are enlisted in stTransaction. stTransaction must
    ''' belong to scConnection, and committing or rolling back stays with the caller.
    ''' </summary>
    Friend Shared Function Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long) As Long

        Const strSQL As String = "INSERT INTO [iPickingList] ([PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

        Try

            'Create the ADO.NET objects.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
				scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
				scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

				'Execute the command.
				scCommand.ExecuteNonQuery()

			End Using

			'Return the identity value of the newly inserted row.
			Using scCommand As New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				' The transaction is passed again because every command on a connection with a
				' pending local transaction must carry it.
				Insert = CType(scCommand.ExecuteScalar(), Long)
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)

        End Try

    End Function

    Friend Shared Sub Insert(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        Try
            ' Here the values are assigned without CType. The arguments already have the parameter
            ' types, so the result is the same as in the other overloads.
            Const strSQL As String = "INSERT INTO [iPickingList] ([PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]) VALUES (@PickingListID, @PickingSlipID, @PickingListQty, @PickingListNote, @ItemID)"

            ' Create the ADO.NET objects
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Fill the command parameters collection
                scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
                scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
                scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
                scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
                scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

                ' Execute the command
                scCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiPickingList.Insert: Error inserting record to table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Data access methods: Update (Modify) and UpdateOrInsert (Modify/Create)"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Update a row in the iPickingList table from supplied values.
	''' </summary>
	''' <param name="lngPickingListID">PickingListID column value in the database.</param>
	''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
	''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
	''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
	''' <param name="lngItemID">ItemID column value in the database.</param>
	''' -----------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        ' All four columns are overwritten. If no row has this PickingListID, nothing changes and
        ' no error is raised, because the affected-row count is ignored.
        Const strSQL As String = "UPDATE [iPickingList] SET [PickingSlipID] = @PickingSlipID, [PickingListQty] = @PickingListQty, [PickingListNote] = @PickingListNote, [ItemID] = @ItemID WHERE [PickingListID] = @PickingListID"


        Try

            'Create the ADO.NET objects.
            Using scConnection As New SqlClient.SqlConnection(gConnectionString)

                ' The connection is owned by this method and disposed at End Using.
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					'Fill the command parameters collection.
					scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
					scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
					scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
					scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

					'Execute the command
					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

	End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Update a row in the iPickingList table from specified parameters.
    ''' </summary>
    ''' <param name="lngPickingListID">PickingListID column value in the database.</param>
    ''' <param name="aspParams">ADO.NET parameters list object (SqlClient.SqlParameter) for the column(s) to be updated.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal lngPickingListID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' The SET list is built from the callers' parameter names. Each name without its "@" must
        ' be an existing column name.
        Dim lstNamesAndVariables As New List(Of String)

        Try

            'Loop thru the incoming params and add the param name and the associated param-variable name to the list.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Verify the parameter name starts with "@".
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Without the leading "@", the name could not serve as both the column name
                    ' and the SQL variable.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the column name and param-variable name to the list.
                lstNamesAndVariables.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next spParam

            ' For example, a single parameter "@PickingListQty" gives "UPDATE [iPickingList] SET
            ' [PickingListQty] = @PickingListQty WHERE [PickingListID] = @PickingListID". At least
            ' one parameter is needed, since an empty SET list is not valid SQL. A caller
            ' parameter named "@PickingListID" would clash with the key parameter added below.
            Dim strSQL As String = "UPDATE [iPickingList] SET " & String.Join(", ", lstNamesAndVariables.ToArray()) & " WHERE [PickingListID] = @PickingListID"

			'Create the ADO.NET objects.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					'Fill the command parameters collection.
					scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
					' The callers' SqlParameter objects themselves join this command's collection.
					' SqlClient refuses a parameter object that already belongs to another
					' command, so each call needs fresh parameter objects.
					scCommand.Parameters.AddRange(aspParams)

                    'Execute the command
                    scCommand.ExecuteNonQuery()

				End Using

				' End Using would also close the connection.
				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped by the handler below.
            Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Update a row in the iPickingList table from supplied values.
    ''' </summary>
    ''' <param name="scConnection">Existing SqlClient.SqlConnection object.</param>
    ''' <param name="lngPickingListID">PickingListID column value in the database.</param>
    ''' <param name="lngPickingSlipID">PickingSlipID column value in the database.</param>
    ''' <param name="intPickingListQty">PickingListQty column value in the database.</param>
    ''' <param name="strPickingListNote">PickingListNote column value in the database.</param>
    ''' <param name="lngItemID">ItemID column value in the database.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        ' This overload uses the caller's open connection and leaves it open. It cannot be used
        ' while that connection has a pending local transaction.
        Dim strSQL As String
        
		Try

            strSQL = "UPDATE [iPickingList] SET [PickingSlipID] = @PickingSlipID, [PickingListQty] = @PickingListQty, [PickingListNote] = @PickingListNote, [ItemID] = @ItemID WHERE [PickingListID] = @PickingListID"

			'Create the ADO.NET objects.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
				' The values and types match the full-row Update above. No matching row means no
				' change and no error.
				scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
				scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
				scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

				'Execute the command
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Update a row in the iPickingList table from specified parameters.
    ''' </summary>
    ''' <param name="scConnection">Existing SqlClient.SqlConnection object.</param>
    ''' <param name="lngPickingListID">PickingListID column value in the database.</param>
    ''' <param name="aspParams">ADO.NET parameters list object (SqlClient.SqlParameter) for the column(s) to be updated.</param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngPickingListID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        ' Same column-from-parameter-name rule as the other partial Update. The connection belongs
        ' to the caller.
        Dim lstNamesAndVariables As New List(Of String)

        Try

            'Loop thru the incoming params and add the param name and the associated param-variable name to the list.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Verify the parameter name starts with "@".
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the column name and param-variable name to the list.
                lstNamesAndVariables.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next spParam

            ' At least one parameter is needed for a valid SET list. A parameter named
            ' "@PickingListID" would be declared twice.
            Dim strSQL As String = "UPDATE [iPickingList] SET " & String.Join(", ", lstNamesAndVariables.ToArray()) & " WHERE [PickingListID] = @PickingListID"

			'Create the ADO.NET objects.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
				' The parameter objects are taken into this command's collection, so they cannot
				' be reused in another command.
				scCommand.Parameters.AddRange(aspParams)

                'Execute the command
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

	End Sub

    ''' <summary>
    ''' Runs inside stTransaction, which must belong to scConnection. The caller commits or rolls
    ''' back.
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal lngPickingListID As Long, ByVal lngPickingSlipID As Long, ByVal intPickingListQty As Integer, ByVal strPickingListNote As String, ByVal lngItemID As Long)

        ' Every column except the key is overwritten. A missing row is not reported.
        Const strSQL As String = "UPDATE [iPickingList] SET [PickingSlipID] = @PickingSlipID, [PickingListQty] = @PickingListQty, [PickingListNote] = @PickingListNote, [ItemID] = @ItemID WHERE [PickingListID] = @PickingListID"


        Try

            'Create the ADO.NET objects.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
				scCommand.Parameters.Add("@PickingSlipID", SqlDbType.BigInt).Value = lngPickingSlipID
				scCommand.Parameters.Add("@PickingListQty", SqlDbType.Int).Value = intPickingListQty
				scCommand.Parameters.Add("@PickingListNote", SqlDbType.NVarChar).Value = strPickingListNote
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID

				'Execute the command
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

	End Sub

    ''' <summary>
    ''' Partial update inside stTransaction. Names map to columns as in the other partial Update
    ''' overloads.
    ''' </summary>
    Friend Shared Sub Update(scConnection As SqlClient.SqlConnection, stTransaction As SqlClient.SqlTransaction, ByVal lngPickingListID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

        Dim lstNamesAndVariables As New List(Of String)

        Try

            'Loop thru the incoming params and add the param name and the associated param-variable name to the list.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Verify the parameter name starts with "@".
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the column name and param-variable name to the list.
                lstNamesAndVariables.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)

            Next spParam

            ' The same SET example and the same rule of at least one parameter apply as in the
            ' partial Update above.
            Dim strSQL As String = "UPDATE [iPickingList] SET " & String.Join(", ", lstNamesAndVariables.ToArray()) & " WHERE [PickingListID] = @PickingListID"

			'Create the ADO.NET objects.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				'Fill the command parameters collection.
				scCommand.Parameters.Add("@PickingListID", SqlDbType.BigInt).Value = lngPickingListID
				' The callers' parameter objects become part of this command and cannot be reused
				' in another command.
				scCommand.Parameters.AddRange(aspParams)

				'Execute the command
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.Update: Error updating record in table ""iPickingList"": " & ex.Message, ex)

		End Try

	End Sub

#End Region

#Region "Data access methods: Read (Select)"

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Returns a clsDriPickingList object filled with the data of the first row taken from the iPickingList table.
	''' </summary>
	''' <returns>clsDriPickingList object filled with the data taken from the table.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataRow() As clsDriPickingList

		' Stays Nothing when the table has no rows, so callers must test for Nothing.
		Dim drReturn As clsDriPickingList = Nothing

        ' There is no WHERE and no ORDER BY, so the row returned is whichever the server delivers
        ' first.
        Const strSQL As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"

        Try

			'Create the ADO.NET objects.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				' The connection is already open, so Fill neither opens nor closes it.
				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

					'Execute the command
					Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

						'Execute the SQL command.
						Using dt As New clsDtiPickingList()
							' Fill loads every row of the table, even though only the first is
							' used.
							daAdapter.Fill(dt)

							'Extract the DataRow that was returned and convert if to a clsDriPickingList.
							If dt.Rows.Count > 0 Then
								' The cast relies on clsDtiPickingList producing clsDriPickingList
								' rows.
								drReturn = CType(dt.Rows(0), clsDriPickingList)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)

		End Try

        ' Returned after the table is disposed. The row object is still readable afterwards.
        Return drReturn

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDriPickingList object filled with the data taken from the iPickingList table based on the specified WHERE clause.
    ''' </summary>
    ''' <returns>clsDriPickingList object filled with the data taken from the table.</returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriPickingList

        ' Stays Nothing when no row matches.
        Dim drReturn As clsDriPickingList = Nothing
        Dim lstNamesAndVariables As New List(Of String)

        Try

            'Loop thru the incoming params and add the param name and the associated param-variable name to the list.
            For Each spParam As SqlClient.SqlParameter In aspParams

                'Verify the parameter name starts with "@".
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' The name without its "@" is used as the column name in the WHERE clause.
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                'Add the column name and param-variable name to the list.
                lstNamesAndVariables.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next spParam

            ' With no parameters the WHERE clause is skipped, and this returns the first row of
            ' the whole table.
            Dim strSQL As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] FROM [iPickingList]"

            ' The conditions are equality tests joined with AND. For example, "@ItemID" and
            ' "@PickingSlipID" give "WHERE [ItemID] = @ItemID AND [PickingSlipID] =
            ' @PickingSlipID". A parameter holding DBNull matches no row, because "= NULL" is not
            ' true under default SQL Server settings.
            If lstNamesAndVariables.Count > 0 Then
                strSQL += " WHERE " & Join(lstNamesAndVariables.ToArray(), " AND ")
            End If

			'Create the ADO.NET objects.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				scConnection.Open()
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)

                    ' The callers' parameter objects join this command's collection and cannot be
                    ' added to another command afterwards.
                    scCommand.Parameters.AddRange(aspParams)
	
					'Execute the command
					Using daAdapter As New SqlClient.SqlDataAdapter(scCommand)

						'Execute the SQL command.
						Using dt As New clsDtiPickingList()
							' All matching rows are loaded, and only the first is kept.
							daAdapter.Fill(dt)

							'Extract the DataRow that was returned and convert if to a clsDriPickingList.
							If dt.Rows.Count > 0 Then
								' With several matches and no ORDER BY, which row comes first is
								' up to the server.
								drReturn = CType(dt.Rows(0), clsDriPickingList)
							End If

						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)

		End Try

		' Nothing means no row matched the conditions.
		Return drReturn

    End Function

#End Region

End Class
