' Reads and writes rows of the iLabelName table through parameterised SQL, with overloads that
' differ only in how the connection is handled. Overloads without a connection argument open their
' own connection from ApplicationVariables.gConnectionString and dispose of it when done.
' Overloads that take scConnection use the caller's connection as it is, and may also enlist in
' stTransaction, so opening, committing and closing stay with the caller. Insert functions create
' the new key themselves and return it, while Insert subs take a key from the caller. Every method
' passes ThreadAbortException on unchanged and wraps any other error in an ApplicationException
' that keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiLabelName

#Region " Insert "

	''' <summary>
	''' Creates its own key, opens a private connection, inserts one row and returns the key only
	''' after ExecuteNonQuery succeeds, so a failed insert yields an exception rather than an unused
	''' Guid.
	''' </summary>
	Friend Shared Function Insert(ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String) As Guid
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			' The key is generated on the client before the round trip, so no follow-up SELECT is
			' needed to learn the new row's identity.
			Dim guidLabelNameID As Guid = Guid.NewGuid

			' The Using block disposes the connection on every exit path, so it is released even
			' when Open or ExecuteNonQuery throws and the explicit Close below is skipped.
			Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
				cn.Open()

				Using cm As New SqlCommand(strSQL, cn)

					cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

					' Nothing is mapped to DBNull.Value because ADO.NET treats a parameter whose
					' Value is Nothing as not supplied and fails the command. An empty string is
					' sent as-is, so "" and Nothing end up as different stored values.
					If strLabelNameForm Is Nothing Then
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
					End If

					If strLabelNameText Is Nothing Then
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
					End If

					If strLabelNameValue Is Nothing Then
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
					End If

					' The affected-row count returned here is ignored, so nothing checks that
					' exactly one row was written.
					cm.ExecuteNonQuery()

				End Using

				cn.Close()

			End Using

			Return guidLabelNameID

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			' The message is prefixed with the method and table name, and the original exception
			' is kept as InnerException so its details survive the wrap.
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Function

	''' <summary>
	''' Same insert as the function above, but the caller supplies the key, for example to link
	''' other rows to it before or after this call. A key the table rejects surfaces as the wrapped
	''' ApplicationException.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
				cn.Open()

				Using cm As New SqlCommand(strSQL, cn)

					cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

					If strLabelNameForm Is Nothing Then
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
					End If

					If strLabelNameText Is Nothing Then
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
					End If

					If strLabelNameValue Is Nothing Then
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
					End If

					cm.ExecuteNonQuery()

				End Using

				cn.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Runs on the caller's connection without opening or closing it, so scConnection must already
	''' be open. Because no transaction is attached, this overload cannot be used while that
	''' connection has an active local SqlTransaction, since SqlCommand refuses to run in that
	''' state.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String) As Guid
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			Dim guidLabelNameID As Guid = Guid.NewGuid

			' Only the command is disposed here; the connection stays open and owned by the caller
			' after the insert.
			Using cm As New SqlCommand(strSQL, scConnection)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

			Return guidLabelNameID

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Function

	''' <summary>
	''' Caller-keyed variant on an existing open connection, with the same ownership rules as the
	''' overload above: this method never opens, closes or disposes scConnection.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			Using cm As New SqlCommand(strSQL, scConnection)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Enlists the insert in stTransaction, so the row only becomes durable when the caller
	''' commits. The Guid is returned either way, so after a rollback it refers to no stored row.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String) As Guid
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			Dim guidLabelNameID As Guid = Guid.NewGuid

			' The transaction passed here must belong to scConnection; SqlCommand rejects a
			' transaction from another connection when it executes.
			Using cm As New SqlCommand(strSQL, scConnection, stTransaction)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

			Return guidLabelNameID

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Function

	''' <summary>
	''' Caller-keyed insert inside the caller's transaction, useful when several tables are written
	''' with known keys and must commit or roll back together.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "INSERT INTO [iLabelName] ([LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue]) VALUES (@LabelNameID, @LabelNameForm, @LabelNameText, @LabelNameValue)"

			Using cm As New SqlCommand(strSQL, scConnection, stTransaction)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Insert: Error inserting record to table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

#End Region
#Region " Update "

	''' <summary>
	''' Overwrites all three columns of the row with the given key, so passing Nothing clears that
	''' column to NULL rather than leaving it unchanged. An unknown key matches no row and completes
	''' silently.
	''' </summary>
	Friend Shared Sub Update(ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "UPDATE [iLabelName] SET [LabelNameForm] = @LabelNameForm, [LabelNameText] = @LabelNameText, [LabelNameValue] = @LabelNameValue WHERE [LabelNameID] = @LabelNameID"

			Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
				cn.Open()

				Using cm As New SqlCommand(strSQL, cn)

					cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

					If strLabelNameForm Is Nothing Then
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
					End If

					If strLabelNameText Is Nothing Then
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
					End If

					If strLabelNameValue Is Nothing Then
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
					End If

					cm.ExecuteNonQuery()

				End Using

				cn.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	Friend Shared Sub Update(ByVal guidLabelNameID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Try
			Dim alstSetFragments As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				' The name check runs before any connection is opened. Its exception is raised
				' inside the Try, so the caller receives it wrapped in the Update
				' ApplicationException rather than on its own.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' TrimStart removes every leading '@', so a name such as "@@LabelNameText" still
				' targets column LabelNameText while the placeholder keeps both signs.
				alstSetFragments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' With no parameters the SET list is empty, and the server rejects the statement; that
			' surfaces as the wrapped ApplicationException.
			Dim strSQL As String = "UPDATE [iLabelName] SET " & String.Join(", ", alstSetFragments.ToArray) & " WHERE [LabelNameID] = @LabelNameID"

			Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
				cn.Open()

				Using cm As New SqlCommand(strSQL, cn)

					' @LabelNameID is added before the caller's parameters and is taken by the
					' WHERE clause, so caller parameters are expected to name data columns only.
					cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID
					' The caller's SqlParameter objects are attached directly rather than copied,
					' so their values, types and sizes go to the server exactly as the caller set
					' them.
					cm.Parameters.AddRange(aspParams)

					cm.ExecuteNonQuery()

				End Using

				cn.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Full three-column overwrite on the caller's already-open connection; Nothing still clears a
	''' column, and the connection is left open afterwards.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "UPDATE [iLabelName] SET [LabelNameForm] = @LabelNameForm, [LabelNameText] = @LabelNameText, [LabelNameValue] = @LabelNameValue WHERE [LabelNameID] = @LabelNameID"

			Using cm As New SqlCommand(strSQL, scConnection)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Partial update on the caller's connection, building the SET list from parameter names in the
	''' same way as the self-connecting ParamArray overload.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal guidLabelNameID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Try
			Dim alstSetFragments As New List(Of String)
			' The whole SET list is built and validated before the command is created, so a bad
			' name aborts before anything is sent.
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alstSetFragments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSQL As String = "UPDATE [iLabelName] SET " & String.Join(", ", alstSetFragments.ToArray) & " WHERE [LabelNameID] = @LabelNameID"

			Using cm As New SqlCommand(strSQL, scConnection)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID
				cm.Parameters.AddRange(aspParams)

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Full overwrite inside the caller's transaction, so the change is visible to other sessions
	''' only according to that transaction's commit and isolation.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLabelNameID As Guid, ByVal strLabelNameForm As String, ByVal strLabelNameText As String, ByVal strLabelNameValue As String)
		Try
			Const strSQL As String = "UPDATE [iLabelName] SET [LabelNameForm] = @LabelNameForm, [LabelNameText] = @LabelNameText, [LabelNameValue] = @LabelNameValue WHERE [LabelNameID] = @LabelNameID"

			Using cm As New SqlCommand(strSQL, scConnection, stTransaction)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID

				If strLabelNameForm Is Nothing Then
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameForm", SqlDbType.NVarChar).Value = strLabelNameForm
				End If

				If strLabelNameText Is Nothing Then
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameText", SqlDbType.NVarChar).Value = strLabelNameText
				End If

				If strLabelNameValue Is Nothing Then
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cm.Parameters.Add("@LabelNameValue", SqlDbType.NVarChar).Value = strLabelNameValue
				End If

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

	''' <summary>
	''' Partial update inside the caller's transaction; parameter names must start with '@' and map
	''' one-to-one onto column names.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidLabelNameID As Guid, ByVal ParamArray aspParams() As SqlParameter)
		Try
			Dim alstSetFragments As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				alstSetFragments.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' Column names come from parameter names and are joined into the SQL text in the order
			' given, so the statement text changes with each call's parameter set.
			Dim strSQL As String = "UPDATE [iLabelName] SET " & String.Join(", ", alstSetFragments.ToArray) & " WHERE [LabelNameID] = @LabelNameID"

			Using cm As New SqlCommand(strSQL, scConnection, stTransaction)

				cm.Parameters.Add("@LabelNameID", SqlDbType.UniqueIdentifier).Value = guidLabelNameID
				cm.Parameters.AddRange(aspParams)

				cm.ExecuteNonQuery()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.Update: Error updating record in table ""iLabelName"": " & ex.Message, ex)

		End Try
	End Sub

#End Region
#Region " GetDataRow "

	''' <summary>
	''' Loads every row of iLabelName into a clsDtiLabelName table and returns its first row, or
	''' Nothing when the table is empty. With no WHERE or ORDER BY, the server may return rows in
	''' any order, so when several rows exist the row returned is not fixed.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriLabelName

		' Starts as Nothing so that an empty result falls through to the final Return unchanged.
		Dim rowReturn As clsDriLabelName = Nothing

		Try
			Const strSQL As String = "SELECT [LabelNameID], [LabelNameForm], [LabelNameText], [LabelNameValue] FROM [iLabelName]"

			Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
				cn.Open()

				Using cm As New SqlCommand(strSQL, cn)

					' The adapter uses the command's already-open connection, so Fill leaves it
					' open, and closing it stays with the surrounding Using.
					Using da As New SqlDataAdapter(cm)

						Using dtiLabelName As New clsDtiLabelName

							' Fill pulls the whole result set into memory, so the cost grows with
							' the table even though at most one row is returned.
							da.Fill(dtiLabelName)

							' The row is cast to clsDriLabelName and kept after the table's Using
							' block ends, so the caller gets the row object rather than the table.
							If dtiLabelName.Rows.Count > 0 Then rowReturn = CType(dtiLabelName.Rows(0), clsDriLabelName)

						End Using
					End Using
				End Using

				cn.Close()

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiLabelName.GetDataRow: Error retrieving data from table ""iLabelName"": " & ex.Message, ex)

		End Try

		' The return sits outside the Try, so a failure never reaches it, and an empty table
		' reaches it with Nothing.
		Return rowReturn
	End Function

#End Region

End Class
