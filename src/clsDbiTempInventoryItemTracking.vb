' Reads and writes rows of the iTempInventoryItemTracking table through SqlClient. Every method is
' shared and keeps no state apart from the global connection string. Insert and Update each come
' in three connection modes: opening a private connection from gConnectionString, running on a
' caller's already open connection, or running on that connection inside the caller's transaction.
' In the last two modes the caller owns commit, rollback and disposal. Insert overloads that leave
' out TempInventoryItemTrackingID read back the identity the insert produced; the others write the
' ID given. Every failure except a thread abort is rethrown as an ApplicationException that names
' the method and keeps the original as the inner exception.
Option Explicit On
Option Strict On

Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

	''' <summary>
	''' Inserts one row without TempInventoryItemTrackingID and returns the identity value the
	''' insert produced. It uses its own short-lived connection, so it cannot take part in a
	''' caller's transaction.
	''' </summary>
	Friend Shared Function Insert(ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean) As Long
		Dim lngReturnValue As Long

		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			' Both commands below must share this one connection, because @@Identity is scoped to
			' the session; a second connection would not see this insert.
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					' A Boolean sent as SqlDbType.Bit is stored as 1 for True and 0 for False.
					scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

					scCommand.ExecuteNonQuery()
				End Using

				' @@Identity is read in a separate batch right after the insert, on the same open
				' connection. It reports the last identity value made in this session, including
				' any made by triggers in other scopes.
				Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
					' @@Identity is numeric(38,0), so ExecuteScalar returns a boxed Decimal, for
					' example 42D, and CType narrows it to 42L. If the session has produced no
					' identity, the result is DBNull, the cast throws, and the catch below wraps
					' the error.
					lngReturnValue = CType(scCommand.ExecuteScalar, Long)
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so it never becomes an ApplicationException;
			' the runtime would raise it again at the end of the catch in any case.
			Throw
		Catch ex As System.Exception
			' Any other error, from opening the connection to casting the identity, is wrapped
			' with this method's name. The original stays as InnerException for callers that need
			' the SqlException details.
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try

		' Reached only when both commands succeeded, so a value returned here always comes from
		' @@Identity.
		Return lngReturnValue
	End Function

	''' <summary>
	''' Writes all three columns, including a TempInventoryItemTrackingID chosen by the caller, so
	''' no identity value is read back.
	''' </summary>
	Friend Shared Sub Insert(ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@TempInventoryItemTrackingID, @InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Same insert-then-read-identity sequence as the first overload, but on a connection the
	''' caller has opened. The connection is neither opened nor closed here, so several calls can
	''' share one session, and the caller must dispose it.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean) As Long
		Dim lngReturnValue As Long

		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			' This command carries no transaction. If the connection has a pending local
			' transaction, SqlClient rejects it, because every command on such a connection must
			' carry that transaction; the transaction overload exists for that case.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using

			' The query runs on the caller's connection so that @@Identity reflects the insert
			' just made in this session.
			Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
				lngReturnValue = CType(scCommand.ExecuteScalar, Long)
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try

		Return lngReturnValue
	End Function

	''' <summary>
	''' Explicit-ID insert on the caller's open connection; the caller keeps ownership of the
	''' connection.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@TempInventoryItemTrackingID, @InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Insert-then-read-identity inside the caller's transaction. Both commands are enlisted in
	''' stTransaction, so the new row and its ID belong to that transaction and disappear if the
	''' caller rolls it back.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean) As Long
		Dim lngReturnValue As Long

		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using

			' The identity query must carry the same transaction, or SqlClient rejects it while
			' the transaction is pending.
			Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				lngReturnValue = CType(scCommand.ExecuteScalar, Long)
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try

		Return lngReturnValue
	End Function

	''' <summary>
	''' Explicit-ID insert enlisted in the caller's transaction. Commit or rollback is left to the
	''' caller.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "INSERT INTO [iTempInventoryItemTracking] ([TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected]) VALUES (@TempInventoryItemTrackingID, @InventoryItemTrackingID, @TempInventoryItemTrackingSelected)"

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Insert: Error inserting record to table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Overwrites both data columns of the row whose TempInventoryItemTrackingID matches. If no row
	''' matches, zero rows are affected and no error is raised, because the count returned by
	''' ExecuteNonQuery is discarded.
	''' </summary>
	Friend Shared Sub Update(ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempInventoryItemTrackingSelected] = @TempInventoryItemTrackingSelected WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	Friend Shared Sub Update(ByVal lngTempInventoryItemTrackingID As Long, ByVal ParamArray aspParams() As SqlParameter)
		Dim lstrParams As New List(Of String)

		Try
			' Build parameter list for update statement
			For Each spParam As SqlParameter In aspParams
				' A name without '@' would put an undeclared variable into the SET list, so it is
				' rejected up front. This ApplicationException is itself caught by the handler
				' below and wrapped a second time.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Builds one assignment per parameter; '@InventoryItemTrackingID' becomes
				' '[InventoryItemTrackingID] = @InventoryItemTrackingID'. Only the name goes into
				' the SQL text, and the value stays in the parameter.
				lstrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' With no parameters the SET list is empty and the text reads 'SET  WHERE', which the
			' server rejects. A caller parameter named @TempInventoryItemTrackingID would be
			' declared twice alongside the key parameter added below, which also fails.
			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET " & String.Join(", ", lstrParams.ToArray) & " WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
					' The key parameter is added first and the caller's parameters after it. The
					' order does not matter, because SqlClient binds text-command parameters by
					' name.
					scCommand.Parameters.AddRange(aspParams)

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Fixed two-column update on the caller's open connection, which this method does not close.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempInventoryItemTrackingSelected] = @TempInventoryItemTrackingSelected WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Column-selective update on the caller's connection. The SET clause is built exactly as in
	''' the private-connection version, so the same naming rules and empty-list failure apply.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngTempInventoryItemTrackingID As Long, ByVal ParamArray aspParams() As SqlParameter)
		Dim lstrParams As New List(Of String)

		Try
			' Build parameter list for update statement
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET " & String.Join(", ", lstrParams.ToArray) & " WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Fixed two-column update enlisted in the caller's transaction.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempInventoryItemTrackingID As Long, ByVal lngInventoryItemTrackingID As Long, ByVal blnTempInventoryItemTrackingSelected As Boolean)
		Try
			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET [InventoryItemTrackingID] = @InventoryItemTrackingID, [TempInventoryItemTrackingSelected] = @TempInventoryItemTrackingSelected WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@TempInventoryItemTrackingSelected", SqlDbType.Bit).Value = blnTempInventoryItemTrackingSelected

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Column-selective update enlisted in the caller's transaction. This method never commits or
	''' rolls back, so after a failure the caller decides what to do with the transaction.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngTempInventoryItemTrackingID As Long, ByVal ParamArray aspParams() As SqlParameter)
		Dim lstrParams As New List(Of String)

		Try
			' Build parameter list for update statement
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstrParams.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSQL As String = "UPDATE [iTempInventoryItemTracking] SET " & String.Join(", ", lstrParams.ToArray) & " WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scCommand.Parameters.Add("@TempInventoryItemTrackingID", SqlDbType.BigInt).Value = lngTempInventoryItemTrackingID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.Update: Error updating record in table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Loads every row of the table and returns the first one, or Nothing when the table is empty.
	''' There is no ORDER BY, so the server decides which row comes first.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriTempInventoryItemTracking
		Dim objReturnValue As clsDriTempInventoryItemTracking = Nothing

		Try
			Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						Using dtDataTable As New clsDtiTempInventoryItemTracking
							' Fill reads all rows even though only one is returned, so the cost
							' grows with the size of the table.
							sdaDataAdapter.Fill(dtDataTable)

							' An empty result leaves objReturnValue as Nothing, so callers must
							' test for Nothing rather than wait for an exception.
							If dtDataTable.Rows.Count > 0 Then
								objReturnValue = CType(dtDataTable.Rows(0), clsDriTempInventoryItemTracking)
							End If
						End Using
					End Using
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try

		Return objReturnValue
	End Function

	''' <summary>
	''' Returns the first row that satisfies every given parameter as an equality test, ANDed
	''' together, or Nothing if no row matches. With no parameters there is no WHERE clause, and it
	''' behaves like the parameterless overload.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriTempInventoryItemTracking
		Dim objReturnValue As clsDriTempInventoryItemTracking = Nothing

		Try
			Dim lstrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			' Build criteria list for where clause
			For Each spParam As SqlParameter In aspParams
				' Same leading-'@' check as in Update. The error is raised inside the Try, so it
				' reaches the caller wrapped as a GetDataRow failure.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim removes '@' from both ends of the name, so '@InventoryItemTrackingID' gives
				' '[InventoryItemTrackingID] = @InventoryItemTrackingID'.
				lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' If criteria, add list to select statement
			If lstrCriteria.Count > 0 Then strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					' Values are bound here, after the WHERE text was built from the names. Under
					' the default ANSI_NULLS setting, a parameter whose value is DBNull makes its
					' '=' test never true, so that filter matches no rows.
					scCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						Using dtDataTable As New clsDtiTempInventoryItemTracking
							sdaDataAdapter.Fill(dtDataTable)

							If dtDataTable.Rows.Count > 0 Then
								' Only row 0 is kept. Any further matches are ignored, so several
								' rows meeting the criteria are not reported.
								objReturnValue = CType(dtDataTable.Rows(0), clsDriTempInventoryItemTracking)
							End If
						End Using
					End Using
				End Using

				scConnection.Close()
			End Using
		Catch tae As System.Threading.ThreadAbortException
			Throw
		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)
		End Try

		Return objReturnValue
	End Function

End Class
