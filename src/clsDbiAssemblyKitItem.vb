' Wraps single-row inserts, updates and reads on the iAssemblyKitItem table behind shared methods.
' Each operation comes in overloads for three connection modes. One kind opens its own connection
' from gConnectionString and closes it afterwards. One runs on a connection the caller supplies
' and leaves open. One also enlists the command in a caller-supplied SqlTransaction, so several
' calls can commit or roll back together. Every method lets ThreadAbortException pass unchanged
' and wraps any other failure in an ApplicationException that names the method and table and keeps
' the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiAssemblyKitItem

#Region "INSERT Methods"

	''' <summary>
	''' Inserts a row and lets the database assign AssemblyKitItemID. It then returns that new key
	''' as a Long, read back with a second query on the same connection.
	''' </summary>
	Friend Overloads Shared Function Insert( _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	) As Long

		Try
			' The values are sent as typed parameters rather than concatenated into the text, so
			' the statement text never changes between calls.
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			' This overload owns its connection, so the insert and the identity read-back share
			' one physical session. That matters because @@Identity is scoped to the session and
			' would not see the insert on a different connection.
			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLInsert, cnDatabase)

					cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
					cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

					cmdToExecute.ExecuteNonQuery()
				End Using

				' The read-back must come after ExecuteNonQuery and on cnDatabase, before the
				' connection is closed. ExecuteScalar returns the session's last identity value,
				' which CType converts to Long for the caller.
				Using cmdToExecute As New SqlCommand("SELECT @@Identity", cnDatabase)
					Insert = CType(cmdToExecute.ExecuteScalar, Long)
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			' Rethrowing the thread-abort exception as is keeps it from being wrapped and reported
			' as an ordinary insert failure.
			Throw
		 Catch E As Exception
			' The caller sees an ApplicationException whose message starts with the method and
			' table, with the SqlException or conversion error kept as InnerException.
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Function

	''' <summary>
	''' Inserts a row with a key the caller chooses, so nothing is read back and the method returns
	''' no value.
	''' </summary>
	Friend Overloads Shared Sub Insert( _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitItemID], " _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitItemID, " _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLInsert, cnDatabase)

					cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
					cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
					cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

					cmdToExecute.ExecuteNonQuery()
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Same as the self-connecting identity insert, but it runs on scConnection. The caller must
	''' pass an already open connection, and it is neither opened nor closed here, so the caller
	''' keeps ownership of it.
	''' </summary>
	Friend Overloads Shared Function Insert( _
	 ByVal scConnection As SqlConnection, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	) As Long

		Try

			' Build insert statement
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			' No transaction is attached, so if the caller has begun a local transaction on
			' scConnection, SqlClient will reject this command; the transaction overloads below
			' cover that case.
			Using cmdToExecute As New SqlCommand(strSQLInsert, scConnection)
				' Add parameters to insert statement
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using

			' Reading @@Identity on the same scConnection right after the insert returns the key
			' generated by that insert. It would not if another statement ran on the connection in
			' between.
			Using cmdToExecute As New SqlCommand("SELECT @@Identity", scConnection)
				insert = CType(cmdToExecute.ExecuteScalar, Long)
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Function

	''' <summary>
	''' Caller-keyed insert on an existing open connection; the connection stays open afterwards.
	''' </summary>
	Friend Overloads Shared Sub Insert( _
	 ByVal scConnection As SqlConnection, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try

			' Build insert statement
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitItemID], " _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitItemID, " _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			Using cmdToExecute As New SqlCommand(strSQLInsert, scConnection)
				' Add parameters to insert statement
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Identity insert that takes part in the caller's transaction. The new key is returned even
	''' though the row is not yet committed, and it is only durable once the caller commits
	''' stTransaction.
	''' </summary>
	Friend Overloads Shared Function Insert( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	) As Long

		Try

			' Build insert statement
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			' Both the connection and the transaction are passed, because SqlClient requires
			' commands on a connection with a pending local transaction to carry that transaction.
			Using cmdToExecute As New SqlCommand(strSQLInsert, scConnection, stTransaction)
				' Add parameters to insert statement
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using

			' The read-back is also enlisted in stTransaction. Without it, this second command
			' would fail for the same reason as an unenlisted insert.
			Using cmdToExecute As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				insert = CType(cmdToExecute.ExecuteScalar, Long)
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Function

	''' <summary>
	''' Caller-keyed insert inside the caller's transaction; committing or rolling back stays with
	''' the caller.
	''' </summary>
	Friend Overloads Shared Sub Insert( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try

			' Build insert statement
			Dim strSQLInsert As String = "" _
			 & "INSERT INTO [iAssemblyKitItem] (" _
			 & "[AssemblyKitItemID], " _
			 & "[AssemblyKitID], " _
			 & "[ItemID], " _
			 & "[AssemblyKitItemQuantity]" _
			 & ") VALUES (" _
			 & "@AssemblyKitItemID, " _
			 & "@AssemblyKitID, " _
			 & "@ItemID, " _
			 & "@AssemblyKitItemQuantity" _
			 & ")" _
			 & ""

			Using cmdToExecute As New SqlCommand(strSQLInsert, scConnection, stTransaction)
				' Add parameters to insert statement
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Insert: Error inserting record to table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

#End Region

#Region "UPDATE Methods"

	''' <summary>
	''' Overwrites all three non-key columns of the row whose AssemblyKitItemID matches. If no row
	''' matches, ExecuteNonQuery affects zero rows and no error is raised.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try
			' All three data columns are always written, so a caller wanting to change one column
			' must still pass the current values of the others, or use the ParamArray overload.
			Dim strSQLUpdate As String = "" _
			 & "UPDATE [iAssemblyKitItem] " _
			 & "SET [AssemblyKitID] = @AssemblyKitID, " _
			 & "[ItemID] = @ItemID, " _
			 & "[AssemblyKitItemQuantity] = @AssemblyKitItemQuantity" _
			 & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID" _
			 & ""

			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLUpdate, cnDatabase)
					cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
					cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
					cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

					cmdToExecute.ExecuteNonQuery()
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Updates only the columns named by the supplied parameters, for the row identified by
	''' lngAssemblyKitItemID. Each parameter's name, minus its leading '@', is taken as the column
	''' name, so names must match table columns exactly.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal ParamArray aspParams() As SqlParameter _
	)
		Dim aryFieldList As New List(Of String)

		Try

			' Loop through params and build field list
			For Each spParam As SqlParameter In aspParams
				' The '@' is required because the same name is used both as the SQL placeholder
				' and, once stripped, as the column name. A missing prefix is rejected before any
				' connection is opened.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' For example, a parameter named "@ItemID" produces the fragment "[ItemID] =
				' @ItemID".
				aryFieldList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' With parameters @ItemID and @AssemblyKitItemQuantity, the statement becomes "UPDATE
			' [iAssemblyKitItem] SET [ItemID] = @ItemID, [AssemblyKitItemQuantity] =
			' @AssemblyKitItemQuantity WHERE [AssemblyKitItemID] = @AssemblyKitItemID". With no
			' parameters the SET list is empty, the server rejects the statement, and the error
			' comes back wrapped in ApplicationException.
			Dim strSQLUpdate As String = "UPDATE [iAssemblyKitItem] SET " & String.Join(", ", aryFieldList.ToArray) & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLUpdate, cnDatabase)
					' Add parameters for update
					cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID

					' Add user-defined parameters
					cmdToExecute.Parameters.AddRange(aspParams)

					' Execute query
					cmdToExecute.ExecuteNonQuery()
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Full-column update on a caller-supplied open connection, which is left open afterwards.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try

			' Build update statement
			Dim strSQLUpdate As String = "" _
			 & "UPDATE [iAssemblyKitItem] " _
			 & "SET [AssemblyKitID] = @AssemblyKitID, " _
			 & "[ItemID] = @ItemID, " _
			 & "[AssemblyKitItemQuantity] = @AssemblyKitItemQuantity" _
			 & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID" _
			 & ""

			Using cmdToExecute As New SqlCommand(strSQLUpdate, scConnection)
				' Add parameters for update
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Partial update on a caller-supplied open connection. It builds its SET list the same way as
	''' the self-connecting ParamArray overload.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal ParamArray aspParams() As SqlParameter _
	)
		Dim aryFieldList As New List(Of String)

		Try

			' Loop through params and build field list
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				aryFieldList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' The key parameter is added separately below, so callers pass only the columns to
			' change, not @AssemblyKitItemID.
			Dim strSQLUpdate As String = "UPDATE [iAssemblyKitItem] SET " & String.Join(", ", aryFieldList.ToArray) & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

			Using cmdToExecute As New SqlCommand(strSQLUpdate, scConnection)
				' Add parameters for update
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID

				' Add user-defined parameters
				cmdToExecute.Parameters.AddRange(aspParams)

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Full-column update enlisted in the caller's transaction; nothing is committed here.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal intAssemblyKitID As Integer, _
	 ByVal lngItemID As Long, _
	 ByVal intAssemblyKitItemQuantity As Integer _
	)

		Try

			' Build update statement
			Dim strSQLUpdate As String = "" _
			 & "UPDATE [iAssemblyKitItem] " _
			 & "SET [AssemblyKitID] = @AssemblyKitID, " _
			 & "[ItemID] = @ItemID, " _
			 & "[AssemblyKitItemQuantity] = @AssemblyKitItemQuantity" _
			 & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID" _
			 & ""

			Using cmdToExecute As New SqlCommand(strSQLUpdate, scConnection, stTransaction)
				' Add parameters for update
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID
				cmdToExecute.Parameters.Add("@AssemblyKitID", SqlDbType.Int).Value = intAssemblyKitID
				cmdToExecute.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				cmdToExecute.Parameters.Add("@AssemblyKitItemQuantity", SqlDbType.Int).Value = intAssemblyKitItemQuantity

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

	''' <summary>
	''' Partial update enlisted in the caller's transaction. It combines the ParamArray SET-list
	''' building with a transaction-bound command.
	''' </summary>
	Friend Overloads Shared Sub Update( _
	 ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal lngAssemblyKitItemID As Long, _
	 ByVal ParamArray aspParams() As SqlParameter _
	)
		Dim aryFieldList As New List(Of String)

		Try

			' Loop through params and build field list
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				aryFieldList.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strSQLUpdate As String = "UPDATE [iAssemblyKitItem] SET " & String.Join(", ", aryFieldList.ToArray) & " WHERE [AssemblyKitItemID] = @AssemblyKitItemID"

			' The caller's SqlParameter objects are added to this command's collection as they
			' are, so their values and types are sent exactly as the caller set them.
			Using cmdToExecute As New SqlCommand(strSQLUpdate, scConnection, stTransaction)
				' Add parameters for update
				cmdToExecute.Parameters.Add("@AssemblyKitItemID", SqlDbType.BigInt).Value = lngAssemblyKitItemID

				' Add user-defined parameters
				cmdToExecute.Parameters.AddRange(aspParams)

				' Execute query
				cmdToExecute.ExecuteNonQuery()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.Update: Error updating record in table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

	End Sub

#End Region

#Region "Get Data Methods"

	''' <summary>
	''' Reads the whole table and returns its first row cast to clsDriAssemblyKitItem, or Nothing
	''' when the table is empty. No ORDER BY is given, so which row comes first is up to the server.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriAssemblyKitItem
		Dim drFirstRow As clsDriAssemblyKitItem = Nothing

		Try
			' The column list is fixed, so the filled clsDtiAssemblyKitItem table receives exactly
			' these four columns.
			Dim strSQLSelect As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLSelect, cnDatabase)
					Using adSelect As New SqlDataAdapter(cmdToExecute)
						Using dtResults As New clsDtiAssemblyKitItem
							adSelect.Fill(dtResults)

							' Checking the count first makes an empty result return Nothing rather
							' than failing on Rows(0).
							If dtResults.Rows.Count > 0 Then
								drFirstRow = CType(dtResults.Rows(0), clsDriAssemblyKitItem)
							End If
						End Using
					End Using
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

		Return drFirstRow
	End Function

	''' <summary>
	''' Returns the first row matching every supplied parameter, or Nothing if none match. Each
	''' parameter becomes an equality test on the column named after it, and the tests are combined
	''' with AND.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriAssemblyKitItem
		Dim drFirstRow As clsDriAssemblyKitItem = Nothing

		Try
			Dim aryConditions As New List(Of String)
			Dim strSQLSelect As String = "SELECT [AssemblyKitItemID], [AssemblyKitID], [ItemID], [AssemblyKitItemQuantity] FROM [iAssemblyKitItem]"

			' Loop through params and build condition list
			For Each spParam As SqlParameter In aspParams
				' As with the ParamArray updates, the name is both placeholder and column name, so
				' it must start with '@'.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Trim removes '@' from both ends of the name, so "@AssemblyKitID" yields
				' "[AssemblyKitID] = @AssemblyKitID".
				aryConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' With no parameters the WHERE clause is omitted and this behaves like the
			' parameterless GetDataRow. With @AssemblyKitID and @ItemID it appends " WHERE
			' [AssemblyKitID] = @AssemblyKitID AND [ItemID] = @ItemID".
			If aryConditions.Count > 0 Then
				strSQLSelect &= " WHERE " & Join(aryConditions.ToArray, " AND ")
			End If

			Using cnDatabase As New SqlConnection(gConnectionString)
				cnDatabase.Open()

				Using cmdToExecute As New SqlCommand(strSQLSelect, cnDatabase)
					' Only the caller's parameters are added here, because every placeholder in
					' the WHERE text came from them.
					cmdToExecute.Parameters.AddRange(aspParams)

					Using adSelect As New SqlDataAdapter(cmdToExecute)
						Using dtResults As New clsDtiAssemblyKitItem
							adSelect.Fill(dtResults)

							' Only the first match is kept, so when several rows satisfy the
							' conditions the rest are dropped.
							If dtResults.Rows.Count > 0 Then
								drFirstRow = CType(dtResults.Rows(0), clsDriAssemblyKitItem)
							End If
						End Using
					End Using
				End Using

				cnDatabase.Close()
			End Using
		 Catch E As System.Threading.ThreadAbortException
			Throw
		 Catch E As Exception
			Throw New ApplicationException("clsDbiAssemblyKitItem.GetDataRow: Error retrieving data from table ""iAssemblyKitItem"": " & E.Message, E)
		End Try

		' The result is Nothing both when no row matched and when an empty parameter list met an
		' empty table.
		Return drFirstRow
	End Function

#End Region

End Class
