' Reads and writes rows of the xDefaults table (DefaultID, DefaultKey, DefaultValue) through
' shared SqlClient helpers. Each operation comes in three overload families. One opens and closes
' its own connection from ApplicationVariables.gConnectionString, one runs on a connection the
' caller supplies, and one also enlists in a transaction the caller supplies. The parameter-array
' overloads build their SET or WHERE list from the parameter names, so each name must be '@'
' followed by a column name. Reads fill a typed clsDtxDefaults table and return its first row as
' clsDrxDefaults, or Nothing. Failures other than thread aborts are rethrown as
' ApplicationException with the original error kept as the inner exception.
Partial Friend NotInheritable Class clsDbxDefaults

#Region "Public Sub Insert(...)"

	'' <summary>Insert a record into table "xDefaults".</summary>
	'' <returns>Returns the DefaultID that was created.</returns>
	Friend Shared Function Insert( _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String) As System.Int64

		' Any failure while opening, binding or executing lands in the handlers below. A
		' ThreadAbortException is rethrown untouched, and anything else is wrapped in an
		' ApplicationException whose message names this method.
		Try

			' DefaultID is left out of the column list so the database assigns it. The overloads
			' that take lngDefaultID supply it explicitly and read nothing back.
			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (@DefaultKey, @DefaultValue)"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					' Keys and values are bound as NVarChar parameters, so quotes or brackets
					' inside them need no escaping in the SQL text.
					scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
					scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

					scCommand.ExecuteNonQuery()

				End Using

				' The identity is read by a second command on the same, still open connection
				' because @@Identity is scoped to the session. For example, if the insert was
				' given DefaultID 42, ExecuteScalar yields 42 as a decimal and CLng turns it into
				' the Int64 42.
				Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection)

					' Assigning to the function name sets the return value and still lets the
					' Using blocks and the Close below run. If ExecuteScalar returned DBNull, CLng
					' would throw and the error would be wrapped like any other.
					Insert = CLng(scCommand.ExecuteScalar)

				End Using

				' This closes the connection explicitly on success. If an exception is thrown,
				' disposing the Using still closes the connection.
				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			' The original message is appended and the exception is kept as InnerException, so
			' callers see both this method's context and the SQL Server error text.
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Function

	'' <summary>Insert a record into table "xDefaults".</summary>
	Friend Shared Sub Insert( _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		Try

			' The caller chooses the key here, so nothing is read back afterwards, unlike the
			' overload that returns the new DefaultID.
			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultID], [DefaultKey], [DefaultValue]) VALUES (@DefaultID, @DefaultKey, @DefaultValue)"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					' DefaultID is bound as BigInt to match the Int64 argument.
					scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
					scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
					scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Insert a record into table "xDefaults".</summary>
	'' <returns>Returns the DefaultID that was created.</returns>
	Friend Shared Function Insert( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String) As System.Int64

		' The connection belongs to the caller and must already be open. It is neither opened nor
		' closed here, so several calls can share one connection.
		Try

			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (@DefaultKey, @DefaultValue)"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

			' The identity query reuses the caller's connection, so @@Identity reflects the insert
			' just executed on that session.
			Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection)

				' Returning from inside the Using still disposes the command before the method
				' exits.
				Return CLng(scCommand.ExecuteScalar)

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Function

	'' <summary>Insert a record into table "xDefaults".</summary>
	Friend Shared Sub Insert( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		Try

			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultID], [DefaultKey], [DefaultValue]) VALUES (@DefaultID, @DefaultKey, @DefaultValue)"

			' The same insert as the connection-owning version with an explicit key, but the
			' caller's connection stays open afterwards.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Insert a record into table "xDefaults".</summary>
	'' <returns>Returns the DefaultID that was created.</returns>
	Friend Shared Function Insert( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String) As System.Int64

		Try

			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultKey], [DefaultValue]) VALUES (@DefaultKey, @DefaultValue)"

			' The command must carry the transaction because SqlClient refuses to execute a
			' command on a connection that has a pending local transaction unless the command's
			' Transaction is set to it. Commit or rollback is left to the caller.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

			' The identity query is enlisted in the same transaction for the same reason. If that
			' transaction is later rolled back, the returned DefaultID no longer refers to a row.
			Using scCommand As New System.Data.SqlClient.SqlCommand("SELECT @@Identity", scConnection, stTransaction)

				Return CLng(scCommand.ExecuteScalar)

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Function

	'' <summary>Insert a record into table "xDefaults".</summary>
	Friend Shared Sub Insert( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		Try

			Dim strSQL As String = "INSERT INTO [xDefaults] ([DefaultID], [DefaultKey], [DefaultValue]) VALUES (@DefaultID, @DefaultKey, @DefaultValue)"

			' Both the connection and the transaction are the caller's, and this insert takes
			' effect only when the caller commits.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Insert: Error inserting record to table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

#End Region

#Region "Public Sub Update(...)"

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		Try

			' Both columns of the row with the matching DefaultID are overwritten. If no row
			' matches, zero rows are affected and no error is raised, because the affected-row
			' count is discarded.
			Dim strSQL As String = "UPDATE [xDefaults] SET [DefaultKey] = @DefaultKey, [DefaultValue] = @DefaultValue WHERE [DefaultID] = @DefaultID"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
					scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
					scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

		' aFields collects one "[Column] = @Column" fragment per parameter, and these become the
		' SET list.
		Dim aFields As New System.Collections.Generic.List(Of String)

		Try

			For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams

				' The leading '@' is needed both for SqlClient binding and because the column name
				' is derived by stripping it. A bad name stops the method before any connection is
				' opened, and the outer catch wraps this exception too.
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				' For example, a parameter named "@DefaultValue" produces "[DefaultValue] =
				' @DefaultValue". The bracketed name must match an xDefaults column or the server
				' rejects the statement.
				aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)

			Next sqlParam

			' With @DefaultKey and @DefaultValue this yields "UPDATE [xDefaults] SET [DefaultKey]
			' = @DefaultKey, [DefaultValue] = @DefaultValue WHERE [DefaultID] = @DefaultID". With
			' no parameters the SET list is empty and the server rejects the statement.
			Dim strSQL As String = "UPDATE [xDefaults] SET " & String.Join(", ", aFields.ToArray) & " WHERE [DefaultID] = @DefaultID"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					' The method adds @DefaultID itself, so callers pass only the columns to
					' change.
					scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
					' The caller's SqlParameter objects are attached as they are, carrying their
					' own types and values, and their names line up with the fragments built
					' above.
					scCommand.Parameters.AddRange(aspParams)

					scCommand.ExecuteNonQuery()

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		' This is the fixed two-column update, run on the caller's open connection, which is left
		' open.
		Try

			Dim strSQL As String = "UPDATE [xDefaults] SET [DefaultKey] = @DefaultKey, [DefaultValue] = @DefaultValue WHERE [DefaultID] = @DefaultID"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

		' The SET list is built from parameter names in the same way as the connection-owning
		' overload, with the same '@' rule and the same empty-list behaviour.
		Dim aFields As New System.Collections.Generic.List(Of String)

		Try

			For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)

			Next sqlParam

			Dim strSQL As String = "UPDATE [xDefaults] SET " & String.Join(", ", aFields.ToArray) & " WHERE [DefaultID] = @DefaultID"

			' This runs on the caller's connection and does not close it.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal strDefaultKey As System.String, _
	 ByVal strDefaultValue As System.String)

		Try

			Dim strSQL As String = "UPDATE [xDefaults] SET [DefaultKey] = @DefaultKey, [DefaultValue] = @DefaultValue WHERE [DefaultID] = @DefaultID"

			' The command is bound to the caller's transaction, and the update becomes visible to
			' other sessions only after the caller commits.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.Add("@DefaultKey", SqlDbType.NVarChar).Value = strDefaultKey
				scCommand.Parameters.Add("@DefaultValue", SqlDbType.NVarChar).Value = strDefaultValue

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

	'' <summary>Update a record in table "xDefaults".</summary>
	Friend Shared Sub Update( _
	 ByVal scConnection As System.Data.SqlClient.SqlConnection, _
	 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
	 ByVal lngDefaultID As System.Int64, _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter)

		Dim aFields As New System.Collections.Generic.List(Of String)

		Try

			For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				aFields.Add("[" & sqlParam.ParameterName.TrimStart("@"c) & "] = " & sqlParam.ParameterName)

			Next sqlParam

			' This builds the same dynamic SET list, then executes it inside the caller's
			' transaction below.
			Dim strSQL As String = "UPDATE [xDefaults] SET " & String.Join(", ", aFields.ToArray) & " WHERE [DefaultID] = @DefaultID"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				scCommand.Parameters.Add("@DefaultID", SqlDbType.BigInt).Value = lngDefaultID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.Update: Error updating record in table ""xDefaults"": " & eException.Message, eException)
		End Try
	End Sub

#End Region

#Region "Public Function GetDataRow(...)"

	'' <summary>Get a single data row from table "xDefaults". Returns nothing if not found.</summary>
	Friend Shared Function GetDataRow() As clsDbxDefaults.clsDrxDefaults

		' drxRecord stays Nothing unless the query returns at least one row, and that Nothing is
		' the "not found" result.
		Dim drxRecord As clsDbxDefaults.clsDrxDefaults = Nothing

		Try

			' There is no WHERE and no ORDER BY, so the result is whichever row the server lists
			' first, and an empty table yields Nothing.
			Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dtxTable As New clsDbxDefaults.clsDtxDefaults
							' Fill loads every matching row into the typed table, and only row 0
							' is kept.
							daAdapter.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then
								drxRecord = dtxTable.Rows(0)
							End If
						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			' The read error is wrapped the same way as the write errors, with the SQL Server
			' message appended.
			Throw New System.ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & eException.Message, eException)
		End Try

		Return drxRecord
	End Function

	'' <summary>Get a single data row from table "xDefaults". Returns nothing if not found.</summary>
	Friend Shared Function GetDataRow( _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxDefaults.clsDrxDefaults

		Dim drxRecord As clsDbxDefaults.clsDrxDefaults = Nothing

		Try

			' aWhere gathers one condition per parameter, and the conditions are joined with AND.
			Dim aWhere As New System.Collections.Generic.List(Of String)

			Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

			For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				' Trim removes '@' from both ends of the name, so "@DefaultKey" becomes the
				' condition "[DefaultKey] = @DefaultKey".
				aWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)

			Next sqlParam

			' With no parameters no WHERE clause is added, so the result matches the parameterless
			' GetDataRow: the first row of the whole table.
			If aWhere.Count > 0 Then
				strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					' The parameters are bound after the SQL text is built, and their names match
					' the text because both come from the same objects.
					scCommand.Parameters.AddRange(aspParams)

					Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dtxTable As New clsDbxDefaults.clsDtxDefaults
							daAdapter.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then
								' When several rows satisfy the AND conditions, only the first one
								' returned is kept, since there is no ORDER BY.
								drxRecord = dtxTable.Rows(0)
							End If
						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & eException.Message, eException)
		End Try

		Return drxRecord
	End Function

	'' <summary>Get a single data row from table "xDefaults". Returns nothing if not found.</summary>
	Friend Shared Function GetDataRowLike( _
	 ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbxDefaults.clsDrxDefaults

		Dim drxRecord As clsDbxDefaults.clsDrxDefaults = Nothing

		Try

			Dim aWhere As New System.Collections.Generic.List(Of String)

			Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults]"

			For Each sqlParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				' The type test looks at Value, not at the declared SqlDbType. A string value is
				' compared with LIKE, so callers can embed wildcards: the value "Mail%" on
				' @DefaultKey matches every key starting with "Mail", while a string without
				' wildcards acts as an exact match under the column's collation.
				If TypeOf sqlParam.Value Is String Then
					aWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
				Else
					' Non-string values, including Nothing or DBNull, get "=". Under the default
					' ANSI_NULLS setting, a comparison with NULL matches no row.
					aWhere.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
				End If

			Next sqlParam

			If aWhere.Count > 0 Then
				' The LIKE and "=" conditions are combined with AND, so every parameter must
				' match.
				strSQL &= " WHERE " & Join(aWhere.ToArray, " AND ")
			End If

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					scCommand.Parameters.AddRange(aspParams)

					Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dtxTable As New clsDbxDefaults.clsDtxDefaults
							daAdapter.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then
								' With wildcard patterns several rows may qualify, and which one
								' comes first is not fixed because the query has no ORDER BY.
								drxRecord = dtxTable.Rows(0)
							End If
						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & eException.Message, eException)
		End Try

		Return drxRecord
	End Function

	'' <summary>Get a single data row from table "xDefaults". Returns nothing if not found.</summary>
	Friend Shared Function GetDataRow( _
	 ByVal lngDefaultID As System.Int64) As clsDbxDefaults.clsDrxDefaults

		Dim drxRecord As clsDbxDefaults.clsDrxDefaults = Nothing

		Try

			' This filters on DefaultID. When no row has that ID, the method returns Nothing
			' rather than throwing.
			Dim strSQL As String = "SELECT [DefaultID], [DefaultKey], [DefaultValue] FROM [xDefaults] WHERE [DefaultID] = @DefaultID"

			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scConnection.Open()

				Using scCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

					' AddWithValue infers the SQL type from the Int64 value, which gives BigInt,
					' the same type the explicit bindings in this class use for DefaultID.
					scCommand.Parameters.AddWithValue("@DefaultID", lngDefaultID)

					Using daAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)

						Using dtxTable As New clsDbxDefaults.clsDtxDefaults
							daAdapter.Fill(dtxTable)
							If dtxTable.Rows.Count > 0 Then
								drxRecord = dtxTable.Rows(0)
							End If
						End Using

					End Using

				End Using

				scConnection.Close()

			End Using

		Catch eException As System.Threading.ThreadAbortException
			'' Allow the thread over to abort.
			Throw
		Catch eException As System.Exception
			Throw New System.ApplicationException("clsDbxDefaults.GetDataRow: Error retrieving data from table ""xDefaults"": " & eException.Message, eException)
		End Try

		' The row is returned after the table's Using has ended, so callers receive either the
		' first fetched row or Nothing.
		Return drxRecord
	End Function

#End Region

End Class
