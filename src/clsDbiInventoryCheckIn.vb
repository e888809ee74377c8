' Writes rows to the [iInventoryCheckIn] table through parameterized SQL, with six Insert
' overloads and three Update overloads that differ mainly in who owns the connection. Overloads
' without a connection argument open and close their own connection from
' ApplicationVariables.gConnectionString, those taking scConnection run on a connection the caller
' has already opened, and those also taking stTransaction enlist every command in that
' transaction. The Insert functions leave [InventoryCheckInID] to the database and read it back
' with SELECT @@Identity on the same connection, while the Insert subs write an ID chosen by the
' caller. Every method rethrows ThreadAbortException unchanged and wraps any other failure in an
' ApplicationException naming the method and the table.
Partial Friend NotInheritable Class clsDbiInventoryCheckIn


	'Insert Methods

	Friend Shared Function Insert( _
	 ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String) As Long

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'   Return          Long - identity column [InventoryCheckInID]
		'                      The value of the identity column for the new record
		'
		'Returns:           Identity value, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		' A new connection is created on each call and disposed by its Using block, so no
		' connection state carries over between calls.
		Dim cnnDatabase As SqlClient.SqlConnection
		Dim cmdToExecute As SqlClient.SqlCommand
		Dim cmdIdentity As SqlClient.SqlCommand

		' The Try covers opening the connection and both commands, so a failure at any of these
		' steps reaches the caller as the same wrapped ApplicationException.
		Try
			' [InventoryCheckInID] is left out of the column list so the database assigns it. The
			' column order only has to match the VALUES list, because SqlClient binds the
			' parameters below by name, not by the order they are added.
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			cnnDatabase = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

			Using cnnDatabase
				' The connection must be open before either command runs, and it stays open
				' between them so the identity query runs in the same session as the insert.
				cnnDatabase.Open()

				cmdToExecute = New SqlClient.SqlCommand(strSQL, cnnDatabase)
				Using cmdToExecute
					With cmdToExecute.Parameters
						' Each name added here must match a placeholder in strSQL exactly. An
						' NVarChar parameter given no size takes its length from the value
						' assigned.
						.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
						.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
						' The note and username strings are passed as given, with no mapping of
						' Nothing to DBNull, unlike JobID and the From string below.
						.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
						.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
						.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

						' A Nullable with no value tests as Nothing and is sent as DBNull, so
						' [JobID] is stored as SQL NULL. For example, passing Nothing writes NULL,
						' while passing 12.5D writes 12.5.
						If decJobID Is Nothing Then
							.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
						Else
							.Add("@JobID", SqlDbType.Decimal).Value = decJobID
						End If

						' Only a Nothing reference is turned into SQL NULL. Any other string is
						' written as it is.
						If strInventoryCheckInFrom Is Nothing Then
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
						Else
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
						End If

					End With
					' The affected-row count is discarded. A failed insert throws here, so the
					' identity query below never runs for it.
					cmdToExecute.ExecuteNonQuery()
				End Using

				' @@Identity is the last identity value generated in this connection's session. It
				' must therefore run after the insert and on the same still-open connection.
				cmdIdentity = New SqlClient.SqlCommand("SELECT @@Identity", cnnDatabase)
				Using cmdIdentity
					' Return the identity
					Insert = CLng(cmdIdentity.ExecuteScalar)
				End Using

				' When an exception is thrown, Close is skipped, but leaving the Using block still
				' disposes the connection.
				cnnDatabase.Close()
			End Using

		Catch exError As System.Threading.ThreadAbortException
			' Throw with no argument keeps the original exception and its stack. This clause must
			' come before the general one, which would otherwise catch ThreadAbortException and
			' wrap it.
			Throw
		Catch exError As Exception
			' The original exception is kept as InnerException, so callers get a single exception
			' type that still carries the root cause and its message.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Function

	''' <summary>
	''' Inserts a row whose [InventoryCheckInID] is supplied by the caller, on a connection this
	''' method opens and closes. It returns nothing because the caller already knows the key.
	''' </summary>
	Friend Shared Sub Insert( _
	ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String)

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'
		'Returns:           Nothing, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cnnDatabase As SqlClient.SqlConnection
		Dim cmdToExecute As SqlClient.SqlCommand

		Try
			' The column list includes [InventoryCheckInID]. If the server rejects the explicit
			' value, for example because a row already holds it, the error surfaces as the wrapped
			' ApplicationException.
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryCheckInID, @InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			cnnDatabase = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

			Using cnnDatabase
				cnnDatabase.Open()

				cmdToExecute = New SqlClient.SqlCommand(strSQL, cnnDatabase)
				Using cmdToExecute
					With cmdToExecute.Parameters
						' BigInt matches the 64-bit Long the caller passes for the key.
						.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
						.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
						.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
						.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
						.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
						.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

						If decJobID Is Nothing Then
							.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
						Else
							.Add("@JobID", SqlDbType.Decimal).Value = decJobID
						End If

						If strInventoryCheckInFrom Is Nothing Then
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
						Else
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
						End If

					End With
					' No identity query follows, because the key was given explicitly rather than
					' generated.
					cmdToExecute.ExecuteNonQuery()
				End Using

				' Close releases the connection early, and the Using disposal still covers the
				' case where an exception skips this line.
				cnnDatabase.Close()
			End Using

		Catch exError As System.Threading.ThreadAbortException
			' Rethrown unchanged, as in the other overloads, so a thread abort is not turned into
			' an ApplicationException.
			Throw
		Catch exError As Exception
			' The message uses the same text as the identity-returning overloads, so the exception
			' alone does not show which Insert overload failed.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

	''' <summary>
	''' Performs the same insert and identity read-back as the first overload, but on scConnection.
	''' The caller must open that connection beforehand and remains its owner, because nothing here
	''' opens, closes or disposes it.
	''' </summary>
	Friend Shared Function Insert( _
	 ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String) As Long

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'   Return          Long - identity column [InventoryCheckInID]
		'                      The value of the identity column for the new record
		'
		'Returns:           Identity value, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cmdToExecute As SqlClient.SqlCommand
		Dim cmdIdentity As SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			' No transaction is passed. SqlClient refuses to run a command whose Transaction is
			' unset on a connection with a pending local transaction, so this overload suits only
			' a connection with no open transaction.
			cmdToExecute = New SqlClient.SqlCommand(strSQL, scConnection)
			Using cmdToExecute
				With cmdToExecute.Parameters
					.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
					.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
					.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
					.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

					If decJobID Is Nothing Then
						.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If

					If strInventoryCheckInFrom Is Nothing Then
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
					End If

				End With
				' A failed insert throws here, before any identity value is read.
				cmdToExecute.ExecuteNonQuery()
			End Using

			' This works only because the caller's connection stays open between the two commands,
			' keeping both in the same session.
			cmdIdentity = New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
			Using cmdIdentity
				' Return the identity
				Insert = CLng(cmdIdentity.ExecuteScalar)
			End Using


		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' The caller's connection is left in whatever state the failure put it in. Closing it
			' remains the caller's job.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Function

	''' <summary>
	''' Inserts a row with a caller-chosen [InventoryCheckInID] on the caller's open connection,
	''' without a transaction and without reading anything back.
	''' </summary>
	Friend Shared Sub Insert( _
	ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String)

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'
		'Returns:           Nothing, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cmdToExecute As SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryCheckInID, @InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			' Like the other overloads without a transaction, this command cannot run while
			' scConnection has a pending transaction.
			cmdToExecute = New SqlClient.SqlCommand(strSQL, scConnection)
			Using cmdToExecute
				With cmdToExecute.Parameters
					.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
					.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
					.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
					.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
					.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

					If decJobID Is Nothing Then
						.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If

					If strInventoryCheckInFrom Is Nothing Then
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
					End If

				End With
				' The affected-row count is not checked. Success is signalled only by the absence
				' of an exception.
				cmdToExecute.ExecuteNonQuery()
			End Using


		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' Any other failure, including a rejected explicit ID, is wrapped with the original
			' kept as InnerException.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

	''' <summary>
	''' Inserts and reads back the new identity inside the caller's transaction. Whether the row is
	''' kept depends on the caller later committing or rolling back stTransaction, and the ID is
	''' returned before that choice is made.
	''' </summary>
	Friend Shared Function Insert( _
	 ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String) As Long

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'   Return          Long - identity column [InventoryCheckInID]
		'                      The value of the identity column for the new record
		'
		'Returns:           Identity value, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cmdToExecute As SqlClient.SqlCommand
		Dim cmdIdentity As SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			' stTransaction must belong to scConnection. SqlClient requires the command to carry
			' it to execute on a connection with a pending transaction.
			cmdToExecute = New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
			Using cmdToExecute
				With cmdToExecute.Parameters
					.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
					.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
					.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
					.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

					If decJobID Is Nothing Then
						.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If

					If strInventoryCheckInFrom Is Nothing Then
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
					End If

				End With
				' A failure here leaves stTransaction open. Rolling it back is the caller's
				' responsibility.
				cmdToExecute.ExecuteNonQuery()
			End Using

			' The identity query must carry the same transaction, or SqlClient would refuse to
			' execute it on this connection.
			cmdIdentity = New SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)
			Using cmdIdentity
				' Return the identity
				Insert = CLng(cmdIdentity.ExecuteScalar)
			End Using


		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' Wrapping does not roll back the transaction. The caller decides what happens to it
			' after catching the exception.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Function

	''' <summary>
	''' Inserts a row with an explicit [InventoryCheckInID] inside the caller's transaction. The
	''' caller owns the connection and decides whether to commit.
	''' </summary>
	Friend Shared Sub Insert( _
	ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String)

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Insert()
		'
		'Description:       Insert a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'
		'Returns:           Nothing, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cmdToExecute As SqlClient.SqlCommand

		Try
			strSQL = "INSERT INTO [iInventoryCheckIn] ([InventoryCheckInID], [InventoryItemTrackingID], [InventoryCheckInDate], [InventoryCheckInNote], [InventoryCheckInQuantity], [InventoryCheckInUsername], [JobID], [InventoryCheckInFrom]) VALUES (@InventoryCheckInID, @InventoryItemTrackingID, @InventoryCheckInDate, @InventoryCheckInNote, @InventoryCheckInQuantity, @InventoryCheckInUsername, @JobID, @InventoryCheckInFrom)"

			' Both the connection and the transaction come from the caller. This method never
			' commits, rolls back or closes either one.
			cmdToExecute = New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
			Using cmdToExecute
				With cmdToExecute.Parameters
					.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
					.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
					.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
					.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
					.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

					If decJobID Is Nothing Then
						.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If

					If strInventoryCheckInFrom Is Nothing Then
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
					End If

				End With
				' Nothing is read back, because the key was supplied.
				cmdToExecute.ExecuteNonQuery()
			End Using


		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' The transaction stays pending after this exception. The caller must roll it back or
			' commit it.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Insert: Error inserting record to table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

	' Update Methods

	Friend Shared Sub Update( _
	 ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String)

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Update()
		'
		'Description:       Update a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'
		'Returns:           Nothing, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		' A private connection is opened for this update and disposed when the Using block ends.
		Dim cnnDatabase As SqlClient.SqlConnection
		Dim cmdToExecute As SqlClient.SqlCommand

		Try
			' Every non-key column is overwritten, so callers must pass the current values of any
			' fields they do not mean to change. The WHERE clause matches on the ID alone, and a
			' missing ID simply updates zero rows.
			strSQL = "UPDATE [iInventoryCheckIn] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryCheckInDate] = @InventoryCheckInDate, [InventoryCheckInNote] = @InventoryCheckInNote, [InventoryCheckInQuantity] = @InventoryCheckInQuantity, [InventoryCheckInUsername] = @InventoryCheckInUsername, [JobID] = @JobID, [InventoryCheckInFrom] = @InventoryCheckInFrom WHERE [InventoryCheckInID] = @InventoryCheckInID"

			cnnDatabase = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

			Using cnnDatabase
				' The connection is opened only after the SQL text is built, so a failure to open
				' is also reported as the wrapped update error.
				cnnDatabase.Open()

				cmdToExecute = New SqlClient.SqlCommand(strSQL, cnnDatabase)
				Using cmdToExecute
					With cmdToExecute.Parameters
						' The key goes only into the WHERE clause. Because binding is by name,
						' adding it first has no effect on the SQL.
						.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
						.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
						.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
						.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
						.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
						.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

						' As in the inserts, a JobID with no value writes SQL NULL.
						If decJobID Is Nothing Then
							.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
						Else
							.Add("@JobID", SqlDbType.Decimal).Value = decJobID
						End If

						' A Nothing From string writes SQL NULL, and any other value is stored as
						' given.
						If strInventoryCheckInFrom Is Nothing Then
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
						Else
							.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
						End If

					End With
					' The returned row count is ignored, so updating an ID that does not exist
					' completes silently.
					cmdToExecute.ExecuteNonQuery()
				End Using

				' An exception skips this Close, but the Using disposal still releases the
				' connection.
				cnnDatabase.Close()
			End Using

		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' Other failures become ApplicationException, with the original kept as
			' InnerException.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

	Friend Shared Sub Update( _
	 ByVal lngInventoryCheckInID As Long, ByVal ParamArray aspParams As SqlClient.SqlParameter())

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Update()
		'
		'Description:       Update a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input Optional  aspParams - parameter array, names must match column names in table
		'
		'Return Value:      Nothing, throws on exception
		'**************************************************************

		Dim strColumnsToUpdate As New List(Of String)
		Dim strSQL As String
		Dim spParam As SqlClient.SqlParameter
		Dim cnnDatabase As SqlClient.SqlConnection
		Dim cmdToExecute As SqlClient.SqlCommand

		Try

			' Names are checked before any connection is opened, so a bad name fails without
			' touching the database. This throw is inside the Try, so it is wrapped again by the
			' general handler below.
			For Each spParam In aspParams
				' The name is reused as both the column name and the placeholder, so it must start
				' with @ to be a valid placeholder.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' TrimStart removes every leading @ character, not just one. The column names are
				' spliced into the SQL text as written, so they must match real columns of the
				' table.
				strColumnsToUpdate.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' With no parameters the SET list is empty and the server rejects the statement, so an
			' empty call ends in the wrapped exception rather than doing nothing.
			strSQL = "UPDATE [iInventoryCheckIn] SET " & String.Join(", ", strColumnsToUpdate.ToArray()) & " WHERE [InventoryCheckInID] = @InventoryCheckInID"
			cnnDatabase = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
			Using cnnDatabase
				cnnDatabase.Open()
				cmdToExecute = New SqlClient.SqlCommand(strSQL, cnnDatabase)
				Using cmdToExecute
					' The key parameter is added separately and binds only to the WHERE
					' placeholder.
					cmdToExecute.Parameters.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
					' AddRange attaches the caller's own SqlParameter objects. SqlClient lets a
					' parameter belong to only one collection, so the same instances cannot be
					' passed to another command afterwards.
					cmdToExecute.Parameters.AddRange(aspParams)
					' As with the full-row update, a missing ID affects zero rows without raising
					' an error.
					cmdToExecute.ExecuteNonQuery()
				End Using
				' The connection is released early here, and the Using still disposes it if an
				' exception skips this line.
				cnnDatabase.Close()
			End Using
		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' A validation failure from the loop above is also wrapped here, so its message gets
			' the method-and-table prefix.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

	''' <summary>
	''' Performs the same full-row update on the caller's already-open connection. The caller keeps
	''' ownership, so nothing here opens or closes it.
	''' </summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryCheckInID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal dtInventoryCheckInDate As Date, ByVal strInventoryCheckInNote As String, ByVal intInventoryCheckInQuantity As Integer, ByVal strInventoryCheckInUsername As String, ByVal decJobID As Nullable(Of Decimal), ByVal strInventoryCheckInFrom As String)

		'**************************************************************
		'Procedure:         clsDbiInventoryCheckIn.Update()
		'
		'Description:       Update a record in [iInventoryCheckIn] table
		'
		'Parameters:
		'   Input           lngInventoryCheckInID - column [InventoryCheckInID]
		'   Input           lngInventoryItemTrackingID - column [InventoryItemTrackingID]
		'   Input           dtInventoryCheckInDate - column [InventoryCheckInDate]
		'   Input           strInventoryCheckInNote - column [InventoryCheckInNote]
		'   Input           intInventoryCheckInQuantity - column [InventoryCheckInQuantity]
		'   Input           strInventoryCheckInUsername - column [InventoryCheckInUsername]
		'   Input           decJobID - column [JobID]
		'   Input           strInventoryCheckInFrom - column [InventoryCheckInFrom]
		'
		'Returns:           Nothing, throws on exception
		'
		'Calls:             (None)
		'**************************************************************

		Dim strSQL As String
		Dim cmdToExecute As SqlClient.SqlCommand

		Try
			' All non-key columns are overwritten, and a nonexistent ID updates no rows without
			' error.
			strSQL = "UPDATE [iInventoryCheckIn] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [InventoryCheckInDate] = @InventoryCheckInDate, [InventoryCheckInNote] = @InventoryCheckInNote, [InventoryCheckInQuantity] = @InventoryCheckInQuantity, [InventoryCheckInUsername] = @InventoryCheckInUsername, [JobID] = @JobID, [InventoryCheckInFrom] = @InventoryCheckInFrom WHERE [InventoryCheckInID] = @InventoryCheckInID"

			' No transaction is attached, so this overload cannot run while scConnection has a
			' pending transaction.
			cmdToExecute = New SqlClient.SqlCommand(strSQL, scConnection)
			Using cmdToExecute
				With cmdToExecute.Parameters
					.Add("@InventoryCheckInID", SqlDbType.BigInt).Value = lngInventoryCheckInID
					.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					.Add("@InventoryCheckInDate", SqlDbType.DateTime).Value = dtInventoryCheckInDate
					.Add("@InventoryCheckInNote", SqlDbType.NVarChar).Value = strInventoryCheckInNote
					.Add("@InventoryCheckInQuantity", SqlDbType.Int).Value = intInventoryCheckInQuantity
					.Add("@InventoryCheckInUsername", SqlDbType.NVarChar).Value = strInventoryCheckInUsername

					If decJobID Is Nothing Then
						.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If

					If strInventoryCheckInFrom Is Nothing Then
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						.Add("@InventoryCheckInFrom", SqlDbType.NVarChar).Value = strInventoryCheckInFrom
					End If

				End With
				' The affected-row count is discarded.
				cmdToExecute.ExecuteNonQuery()
			End Using


		Catch exError As System.Threading.ThreadAbortException
			' Thread aborts pass through unwrapped.
			Throw
		Catch exError As Exception
			' The caller's connection is left open after a failure, and closing it remains the
			' caller's job.
			Throw New System.ApplicationException("clsDbiInventoryCheckIn.Update: Error updating record in table ""iInventoryCheckIn"": " & exError.Message, exError)
		End Try

	End Sub

End Class
