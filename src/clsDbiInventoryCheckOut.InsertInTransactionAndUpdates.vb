' Writes rows of the iInventoryCheckOut table through parameterized SQL. There is one insert that
' runs inside a caller's transaction, and several update overloads that differ in who owns the
' connection and whether a transaction is enlisted. The full-record overloads set every non-key
' column from typed arguments, while the ParamArray overloads build the SET list from whatever
' SqlParameter objects the caller passes. Overloads without a connection argument open and dispose
' their own connection from ApplicationVariables.gConnectionString; the others need the caller's
' connection already open and leave it open. Each method rethrows ThreadAbortException unchanged
' and wraps any other failure in an ApplicationException that keeps the original as its inner
' exception.
Partial Friend NotInheritable Class clsDbiInventoryCheckOut

	''' <summary>
	''' Inserts a record into the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal lngInventoryCheckOutID As Long, _
	 ByVal lngInventoryItemTrackingID As Long, _
	 ByVal dtInventoryCheckOutDate As System.DateTime, _
	 ByVal strInventoryCheckOutSiteName As String, _
	 ByVal strInventoryCheckOutLocationName As String, _
	 ByVal intInventoryCheckOutQuantity As Integer, _
	 ByVal strInventoryCheckOutNote As String, _
	 ByVal strInventoryCheckOutFirstName As String, _
	 ByVal strInventoryCheckOutLastName As String, _
	 ByVal strInventoryCheckOutJobNo As String, _
	 ByVal dtInventoryCheckOutDueDate As System.DateTime, _
	 ByVal strInventoryCheckOutUserName As String, _
	 ByVal blnInventoryCheckOutIsReturn As System.Nullable(Of Boolean), _
	 ByVal dtInventoryCheckOutReturnDate As System.Nullable(Of DateTime), _
	 ByVal blnInventoryCheckOutIsRemain As System.Nullable(Of Boolean))

		' The caller owns both the connection and the transaction: nothing here opens, commits or
		' rolls back. The connection must be open and the transaction must belong to it, and the
		' row only becomes permanent when the caller commits.
		Try

			' The key InventoryCheckOutID is written from the argument, so the caller supplies the
			' ID. The column list and the VALUES list hold fifteen entries each and must stay in
			' the same order.
			Dim strQuery As String = "INSERT INTO [iInventoryCheckOut] (" & _
			 "[InventoryCheckOutID], " & _
			 "[InventoryItemTrackingID], " & _
			 "[InventoryCheckOutDate], " & _
			 "[InventoryCheckOutSiteName], " & _
			 "[InventoryCheckOutLocationName], " & _
			 "[InventoryCheckOutQuantity], " & _
			 "[InventoryCheckOutNote], " & _
			 "[InventoryCheckOutFirstName], " & _
			 "[InventoryCheckOutLastName], " & _
			 "[InventoryCheckOutJobNo], " & _
			 "[InventoryCheckOutDueDate], " & _
			 "[InventoryCheckOutUserName], " & _
			 "[InventoryCheckOutIsReturn], " & _
			 "[InventoryCheckOutReturnDate], " & _
			 "[InventoryCheckOutIsRemain]" & _
			 ") VALUES (" & _
			 "@InventoryCheckOutID, " & _
			 "@InventoryItemTrackingID, " & _
			 "@InventoryCheckOutDate, " & _
			 "@InventoryCheckOutSiteName, " & _
			 "@InventoryCheckOutLocationName, " & _
			 "@InventoryCheckOutQuantity, " & _
			 "@InventoryCheckOutNote, " & _
			 "@InventoryCheckOutFirstName, " & _
			 "@InventoryCheckOutLastName, " & _
			 "@InventoryCheckOutJobNo, " & _
			 "@InventoryCheckOutDueDate, " & _
			 "@InventoryCheckOutUserName, " & _
			 "@InventoryCheckOutIsReturn, " & _
			 "@InventoryCheckOutReturnDate, " & _
			 "@InventoryCheckOutIsRemain" & _
			 ")"

			' The transaction must be attached to the command: SqlClient refuses to execute a
			' command without it on a connection that has a pending local transaction.
			Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)

				' Parameters are matched by name, not position, so the Add order need not follow
				' the column list. NVarChar parameters are given no explicit size, so SqlClient
				' sizes each one from its value. Only the three Nullable arguments below are
				' mapped to DBNull; the string and DateTime arguments are assigned as they come.
				scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
				scmdCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				' SqlDbType.DateTime only accepts dates from the year 1753 on. An unset DateTime
				' (DateTime.MinValue, year 1) therefore makes the execute fail, and the error
				' reaches the caller as the wrapped ApplicationException.
				scmdCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
				scmdCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
				scmdCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
				scmdCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
				scmdCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
				scmdCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
				scmdCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
				scmdCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
				scmdCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
				scmdCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName

				' A Nullable with no value becomes DBNull.Value, so the column is stored as SQL
				' NULL. With a value, the boxed Boolean is written as a bit, True as 1 and False
				' as 0.
				If blnInventoryCheckOutIsReturn Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
				End If

				' The same NULL mapping applies here. A date that is present must still fall
				' inside the DateTime range noted above.
				If dtInventoryCheckOutReturnDate Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
				End If

				If blnInventoryCheckOutIsRemain Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
				End If

				' The affected-row count is discarded. Any error the server reports, such as a
				' constraint breach, arrives as a SqlException and is wrapped by the handler
				' below.
				scmdCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			' The thread abort is rethrown unwrapped so the general handler does not disguise it
			' as a database error. This Catch must stay above the general one, because the first
			' matching Catch wins.
			Throw

		Catch ex As Exception

			' Everything else is wrapped here, including open, range and server errors. The
			' original exception is kept as InnerException, so callers can still inspect the
			' SqlException and its error number.
			Throw New ApplicationException("clsDbiInventoryCheckOut.Insert: Error inserting record to table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal lngInventoryCheckOutID As Long, _
	 ByVal lngInventoryItemTrackingID As Long, _
	 ByVal dtInventoryCheckOutDate As System.DateTime, _
	 ByVal strInventoryCheckOutSiteName As String, _
	 ByVal strInventoryCheckOutLocationName As String, _
	 ByVal intInventoryCheckOutQuantity As Integer, _
	 ByVal strInventoryCheckOutNote As String, _
	 ByVal strInventoryCheckOutFirstName As String, _
	 ByVal strInventoryCheckOutLastName As String, _
	 ByVal strInventoryCheckOutJobNo As String, _
	 ByVal dtInventoryCheckOutDueDate As System.DateTime, _
	 ByVal strInventoryCheckOutUserName As String, _
	 ByVal blnInventoryCheckOutIsReturn As System.Nullable(Of Boolean), _
	 ByVal dtInventoryCheckOutReturnDate As System.Nullable(Of DateTime), _
	 ByVal blnInventoryCheckOutIsRemain As System.Nullable(Of Boolean))

		' This overload opens a separate connection of its own, so it cannot take part in a
		' SqlTransaction the caller holds on another connection. With no transaction attached, the
		' statement commits on its own when it completes.
		Try

			' Every column except the key is overwritten, so callers must pass the current values
			' of fields they mean to keep; the key only selects the row. An ID with no matching
			' row updates nothing and raises nothing, because the row count is not checked.
			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & _
			 "[InventoryItemTrackingID] = @InventoryItemTrackingID, " & _
			 "[InventoryCheckOutDate] = @InventoryCheckOutDate, " & _
			 "[InventoryCheckOutSiteName] = @InventoryCheckOutSiteName, " & _
			 "[InventoryCheckOutLocationName] = @InventoryCheckOutLocationName, " & _
			 "[InventoryCheckOutQuantity] = @InventoryCheckOutQuantity, " & _
			 "[InventoryCheckOutNote] = @InventoryCheckOutNote, " & _
			 "[InventoryCheckOutFirstName] = @InventoryCheckOutFirstName, " & _
			 "[InventoryCheckOutLastName] = @InventoryCheckOutLastName, " & _
			 "[InventoryCheckOutJobNo] = @InventoryCheckOutJobNo, " & _
			 "[InventoryCheckOutDueDate] = @InventoryCheckOutDueDate, " & _
			 "[InventoryCheckOutUserName] = @InventoryCheckOutUserName, " & _
			 "[InventoryCheckOutIsReturn] = @InventoryCheckOutIsReturn, " & _
			 "[InventoryCheckOutReturnDate] = @InventoryCheckOutReturnDate, " & _
			 "[InventoryCheckOutIsRemain] = @InventoryCheckOutIsRemain " & _
			 "WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			' The Using block disposes the connection on every exit, including when an exception
			' escapes before the explicit Close.
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' An open failure, such as an unreachable server or a bad connection string, lands
				' in the general Catch and is reported with the update message.
				scConnection.Open()

				Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection)

					' The mapping is the same as in Insert, except that @InventoryCheckOutID here
					' feeds only the WHERE clause and is never assigned.
					scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
					scmdCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					scmdCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
					scmdCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
					scmdCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
					scmdCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
					scmdCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
					scmdCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
					scmdCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
					scmdCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
					scmdCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
					scmdCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName

					' Passing Nothing clears the column to SQL NULL. This overload has no way to
					' leave a column unchanged; the ParamArray overloads allow that by leaving the
					' column out.
					If blnInventoryCheckOutIsReturn Is Nothing Then
						scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
					Else
						scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
					End If

					If dtInventoryCheckOutReturnDate Is Nothing Then
						scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
					End If

					If blnInventoryCheckOutIsRemain Is Nothing Then
						scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
					Else
						scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
					End If

					scmdCommand.ExecuteNonQuery()

				End Using

				' Dispose at End Using would close the connection anyway; it also covers the
				' exception path, where this line is skipped.
				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			' The message text is the same for all Update overloads, so only the stack trace of
			' the inner exception shows which overload failed.
			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a recordset in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal lngInventoryCheckOutID As Long, _
	 ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		' This list collects one SET fragment per supplied parameter, in the order the caller
		' passed them.
		Dim lstParams As New List(Of String)

		Try

			' Each parameter name doubles as the column name. For example,
			' "@InventoryCheckOutNote" yields the fragment "[InventoryCheckOutNote] =
			' @InventoryCheckOutNote". A name without the leading "@" is rejected before any
			' connection is opened.
			For Each spsCurrParam As SqlClient.SqlParameter In aspParams
				If Not spsCurrParam.ParameterName.StartsWith("@") Then
					' This is thrown inside the Try, so the caller receives it wrapped in the
					' general handler's ApplicationException, with this text appended to the
					' message.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spsCurrParam.ParameterName)
				Else
					lstParams.Add("[" & spsCurrParam.ParameterName.TrimStart("@"c) & "] = " & spsCurrParam.ParameterName)
				End If
			Next

			' With parameters @A and @B the text becomes "UPDATE [iInventoryCheckOut] SET [A] =
			' @A, [B] = @B WHERE [InventoryCheckOutID] = @InventoryCheckOutID". With no parameters
			' the SET list is empty, the server rejects the statement as a syntax error, and the
			' caller receives that error wrapped.
			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection)

					' The key is added first under the fixed name that the WHERE clause uses. A
					' caller parameter with this same name would give the command two parameters
					' called @InventoryCheckOutID.
					scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
					' The caller's SqlParameter objects are added as they are, so their SqlDbType,
					' size and Value come from the caller; use DBNull.Value to write NULL. A
					' SqlParameter can belong to only one collection at a time, so these instances
					' cannot be added to another command while this one holds them.
					scmdCommand.Parameters.AddRange(aspParams)

					scmdCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryCheckOutID As Long, _
	 ByVal lngInventoryItemTrackingID As Long, _
	 ByVal dtInventoryCheckOutDate As System.DateTime, _
	 ByVal strInventoryCheckOutSiteName As String, _
	 ByVal strInventoryCheckOutLocationName As String, _
	 ByVal intInventoryCheckOutQuantity As Integer, _
	 ByVal strInventoryCheckOutNote As String, _
	 ByVal strInventoryCheckOutFirstName As String, _
	 ByVal strInventoryCheckOutLastName As String, _
	 ByVal strInventoryCheckOutJobNo As String, _
	 ByVal dtInventoryCheckOutDueDate As System.DateTime, _
	 ByVal strInventoryCheckOutUserName As String, _
	 ByVal blnInventoryCheckOutIsReturn As System.Nullable(Of Boolean), _
	 ByVal dtInventoryCheckOutReturnDate As System.Nullable(Of DateTime), _
	 ByVal blnInventoryCheckOutIsRemain As System.Nullable(Of Boolean))

		' This overload uses the caller's connection, which must already be open, and attaches no
		' transaction. If that connection has a pending SqlTransaction, SqlClient refuses to run
		' this command; use the transaction overload instead.
		Try

			' This is the same full-row SET list as the other two full-record Update overloads.
			' Those three texts and the Insert column list must change together when a column is
			' added or renamed.
			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & _
			 "[InventoryItemTrackingID] = @InventoryItemTrackingID, " & _
			 "[InventoryCheckOutDate] = @InventoryCheckOutDate, " & _
			 "[InventoryCheckOutSiteName] = @InventoryCheckOutSiteName, " & _
			 "[InventoryCheckOutLocationName] = @InventoryCheckOutLocationName, " & _
			 "[InventoryCheckOutQuantity] = @InventoryCheckOutQuantity, " & _
			 "[InventoryCheckOutNote] = @InventoryCheckOutNote, " & _
			 "[InventoryCheckOutFirstName] = @InventoryCheckOutFirstName, " & _
			 "[InventoryCheckOutLastName] = @InventoryCheckOutLastName, " & _
			 "[InventoryCheckOutJobNo] = @InventoryCheckOutJobNo, " & _
			 "[InventoryCheckOutDueDate] = @InventoryCheckOutDueDate, " & _
			 "[InventoryCheckOutUserName] = @InventoryCheckOutUserName, " & _
			 "[InventoryCheckOutIsReturn] = @InventoryCheckOutIsReturn, " & _
			 "[InventoryCheckOutReturnDate] = @InventoryCheckOutReturnDate, " & _
			 "[InventoryCheckOutIsRemain] = @InventoryCheckOutIsRemain " & _
			 "WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			' Only the command is disposed; the connection stays open and remains the caller's to
			' close.
			Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection)

				' Parameter types, NULL handling and the full-row overwrite are the same as in the
				' self-connected overload above.
				scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
				scmdCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scmdCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
				scmdCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
				scmdCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
				scmdCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
				scmdCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
				scmdCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
				scmdCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
				scmdCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
				scmdCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
				scmdCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName

				If blnInventoryCheckOutIsReturn Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
				End If

				If dtInventoryCheckOutReturnDate Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
				End If

				If blnInventoryCheckOutIsRemain Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
				End If

				' An ID that matches no row leaves the table unchanged, and no error is raised.
				scmdCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a recordset in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryCheckOutID As Long, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		' The SET list is built as in the self-connected ParamArray overload, but the command runs
		' on the caller's open connection without a transaction.
		Dim lstParams As New List(Of String)

		Try

			For Each spsCurrParam As SqlClient.SqlParameter In aspParams
				' The name check runs before any command exists, so a bad name sends nothing to
				' the server.
				If Not spsCurrParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spsCurrParam.ParameterName)
				Else
					lstParams.Add("[" & spsCurrParam.ParameterName.TrimStart("@"c) & "] = " & spsCurrParam.ParameterName)
				End If
			Next

			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			' This method neither opens nor closes scConnection; it must be open before the call.
			Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection)

				scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
				' The same single-collection rule applies: the passed SqlParameter instances stay
				' attached to this command's collection after the call.
				scmdCommand.Parameters.AddRange(aspParams)

				scmdCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal lngInventoryCheckOutID As Long, _
	 ByVal lngInventoryItemTrackingID As Long, _
	 ByVal dtInventoryCheckOutDate As System.DateTime, _
	 ByVal strInventoryCheckOutSiteName As String, _
	 ByVal strInventoryCheckOutLocationName As String, _
	 ByVal intInventoryCheckOutQuantity As Integer, _
	 ByVal strInventoryCheckOutNote As String, _
	 ByVal strInventoryCheckOutFirstName As String, _
	 ByVal strInventoryCheckOutLastName As String, _
	 ByVal strInventoryCheckOutJobNo As String, _
	 ByVal dtInventoryCheckOutDueDate As System.DateTime, _
	 ByVal strInventoryCheckOutUserName As String, _
	 ByVal blnInventoryCheckOutIsReturn As System.Nullable(Of Boolean), _
	 ByVal dtInventoryCheckOutReturnDate As System.Nullable(Of DateTime), _
	 ByVal blnInventoryCheckOutIsRemain As System.Nullable(Of Boolean))

		' This overload joins the caller's transaction, so a rollback by the caller undoes this
		' update together with any Insert or other write made in that transaction.
		Try

			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & _
			 "[InventoryItemTrackingID] = @InventoryItemTrackingID, " & _
			 "[InventoryCheckOutDate] = @InventoryCheckOutDate, " & _
			 "[InventoryCheckOutSiteName] = @InventoryCheckOutSiteName, " & _
			 "[InventoryCheckOutLocationName] = @InventoryCheckOutLocationName, " & _
			 "[InventoryCheckOutQuantity] = @InventoryCheckOutQuantity, " & _
			 "[InventoryCheckOutNote] = @InventoryCheckOutNote, " & _
			 "[InventoryCheckOutFirstName] = @InventoryCheckOutFirstName, " & _
			 "[InventoryCheckOutLastName] = @InventoryCheckOutLastName, " & _
			 "[InventoryCheckOutJobNo] = @InventoryCheckOutJobNo, " & _
			 "[InventoryCheckOutDueDate] = @InventoryCheckOutDueDate, " & _
			 "[InventoryCheckOutUserName] = @InventoryCheckOutUserName, " & _
			 "[InventoryCheckOutIsReturn] = @InventoryCheckOutIsReturn, " & _
			 "[InventoryCheckOutReturnDate] = @InventoryCheckOutReturnDate, " & _
			 "[InventoryCheckOutIsRemain] = @InventoryCheckOutIsRemain " & _
			 "WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			' stTransaction must have been started on scConnection; a transaction from another
			' connection makes the command fail.
			Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)

				scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
				scmdCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scmdCommand.Parameters.Add("@InventoryCheckOutDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDate
				scmdCommand.Parameters.Add("@InventoryCheckOutSiteName", SqlDbType.NVarChar).Value = strInventoryCheckOutSiteName
				scmdCommand.Parameters.Add("@InventoryCheckOutLocationName", SqlDbType.NVarChar).Value = strInventoryCheckOutLocationName
				scmdCommand.Parameters.Add("@InventoryCheckOutQuantity", SqlDbType.Int).Value = intInventoryCheckOutQuantity
				scmdCommand.Parameters.Add("@InventoryCheckOutNote", SqlDbType.NVarChar).Value = strInventoryCheckOutNote
				scmdCommand.Parameters.Add("@InventoryCheckOutFirstName", SqlDbType.NVarChar).Value = strInventoryCheckOutFirstName
				scmdCommand.Parameters.Add("@InventoryCheckOutLastName", SqlDbType.NVarChar).Value = strInventoryCheckOutLastName
				scmdCommand.Parameters.Add("@InventoryCheckOutJobNo", SqlDbType.NVarChar).Value = strInventoryCheckOutJobNo
				scmdCommand.Parameters.Add("@InventoryCheckOutDueDate", SqlDbType.DateTime).Value = dtInventoryCheckOutDueDate
				scmdCommand.Parameters.Add("@InventoryCheckOutUserName", SqlDbType.NVarChar).Value = strInventoryCheckOutUserName

				If blnInventoryCheckOutIsReturn Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsReturn", SqlDbType.Bit).Value = blnInventoryCheckOutIsReturn
				End If

				If dtInventoryCheckOutReturnDate Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutReturnDate", SqlDbType.DateTime).Value = dtInventoryCheckOutReturnDate
				End If

				If blnInventoryCheckOutIsRemain Is Nothing Then
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = DBNull.Value
				Else
					scmdCommand.Parameters.Add("@InventoryCheckOutIsRemain", SqlDbType.Bit).Value = blnInventoryCheckOutIsRemain
				End If

				' Nothing here commits; the change becomes permanent only through the caller's
				' Commit.
				scmdCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			' Nothing here rolls back on failure; the caller decides what to do with the
			' transaction after catching this exception.
			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Updates a recordset in the "iInventoryCheckOut" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
	 ByVal lngInventoryCheckOutID As Long, _
	 ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		' The SET list is built dynamically as in the other ParamArray overloads, and the command
		' is executed inside the caller's transaction.
		Dim lstParams As New List(Of String)

		Try

			For Each spsCurrParam As SqlClient.SqlParameter In aspParams
				If Not spsCurrParam.ParameterName.StartsWith("@") Then
					' This is raised before the command is built, so nothing reaches the server
					' and the caller's transaction is left as it was.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spsCurrParam.ParameterName)
				Else
					lstParams.Add("[" & spsCurrParam.ParameterName.TrimStart("@"c) & "] = " & spsCurrParam.ParameterName)
				End If
			Next

			Dim strQuery As String = "UPDATE [iInventoryCheckOut] SET " & String.Join(", ", lstParams.ToArray) & " WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			' The transaction is attached for the same reason as in Insert: the connection has a
			' pending transaction, and SqlClient requires the command to carry it.
			Using scmdCommand As New SqlClient.SqlCommand(strQuery, scConnection, stTransaction)

				scmdCommand.Parameters.Add("@InventoryCheckOutID", SqlDbType.BigInt).Value = lngInventoryCheckOutID
				' The caller's parameters are appended after the key, and their names must match
				' the fragments built in the loop above, which they do by construction.
				scmdCommand.Parameters.AddRange(aspParams)

				scmdCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiInventoryCheckOut.Update: Error updating record in table ""iInventoryCheckOut"": " & ex.Message, ex)

		End Try

	End Sub

End Class
