' Writes, updates and reads rows of the iRecertificationSignage table through parameterized SQL,
' all as Shared members, so no instance state is kept between calls. Each operation comes in up to
' three connection modes: one opens and closes its own connection from gConnectionString, one runs
' on a connection the caller supplies, and one also enlists the command in a caller's transaction;
' caller-supplied connections must already be open and are left open. Insert either generates the
' row's Guid key and returns it, or takes the key from the caller. The ParamArray overloads of
' Update and GetDataRow build their column lists from the names of the parameters passed in. Every
' failure except a thread abort is rethrown as an ApplicationException that names the method and
' table and keeps the original as InnerException.
Partial Friend NotInheritable Class clsDbiRecertificationSignage

#Region "Methods"

	''' <summary>
	''' Inserts one row on a private connection and returns the new key. The key is made here before
	''' anything touches the database, so the caller receives it only if ExecuteNonQuery succeeds;
	''' on failure the exception takes the place of the return value.
	''' </summary>
	Friend Shared Function Insert(ByVal strRecertificationSignage As String, _
	ByVal intRecertificationSignageOrder As Integer, _
	ByVal blnRecertificationSignageIsActive As Boolean) As Guid

		' Building the SQL text is inside the Try too, so every failure in the method leaves
		' through the same wrap-and-rethrow handlers.
		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			' Generated client-side, so the key is known without reading it back from the server
			' after the insert.
			Dim guidRecertificationSignageID As Guid = Guid.NewGuid
			'Execute the insert
			Using cnInsert As New SqlClient.SqlConnection(gConnectionString)
				' The connection must be open before ExecuteNonQuery; the enclosing Using closes
				' and disposes it even when the insert throws.
				cnInsert.Open()
				Using cmdInsert As New SqlClient.SqlCommand(strSQL, cnInsert)
					' Parameters are bound by name, so the order of these Add calls does not
					' matter. The NVarChar parameter has no explicit size, so SqlClient sizes it
					' from the string value.
					cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
					cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
					cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
					cmdInsert.ExecuteNonQuery()
				End Using
				' The Using would also close the connection, so this explicit Close only matters
				' on the success path.
				cnInsert.Close()
			End Using

			' Reached only after the insert has run without throwing.
			Return guidRecertificationSignageID

		Catch eError As System.Threading.ThreadAbortException
			' A thread abort is passed on unchanged instead of being wrapped, so callers and the
			' runtime still see it as an abort.
			Throw

		Catch eError As Exception
			' Any other error, including connection failures, is wrapped with the method and table
			' name; the original exception stays as InnerException.
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Same insert as above, but the caller supplies the key, so a caller can choose the Guid
	''' before the row exists.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidRecertificationSignageID As Guid, _
			ByVal strRecertificationSignage As String, _
			ByVal intRecertificationSignageOrder As Integer, _
			ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			'Execute the insert
			Using cnInsert As New SqlClient.SqlConnection(gConnectionString)
				cnInsert.Open()
				Using cmdInsert As New SqlClient.SqlCommand(strSQL, cnInsert)
					cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
					cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
					cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
					cmdInsert.ExecuteNonQuery()
				End Using
				cnInsert.Close()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Runs on a connection the caller owns: it must already be open, and it is neither opened nor
	''' closed here, so several calls can share one connection. Only the command is disposed.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
	  ByVal strRecertificationSignage As String, _
	  ByVal intRecertificationSignageOrder As Integer, _
	  ByVal blnRecertificationSignageIsActive As Boolean) As Guid

		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			Dim guidRecertificationSignageID As Guid = Guid.NewGuid
			'Execute the insert
			Using cmdInsert As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				' A closed caller connection makes this throw, and the error is wrapped below like
				' any other.
				cmdInsert.ExecuteNonQuery()
			End Using

			Return guidRecertificationSignageID

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Caller-owned connection with a caller-supplied key; otherwise this is the same as the
	''' overload above.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal guidRecertificationSignageID As Guid, _
			ByVal strRecertificationSignage As String, _
			ByVal intRecertificationSignageOrder As Integer, _
			ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			'Execute the insert
			Using cmdInsert As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				cmdInsert.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Enlists the insert in the caller's transaction, so the row becomes permanent only if the
	''' caller commits. A rollback removes the row even though its Guid has already been returned.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
		 ByVal stTransaction As SqlClient.SqlTransaction, _
		  ByVal strRecertificationSignage As String, _
		  ByVal intRecertificationSignageOrder As Integer, _
		  ByVal blnRecertificationSignageIsActive As Boolean) As Guid

		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			Dim guidRecertificationSignageID As Guid = Guid.NewGuid
			'Execute the insert
			Using cmdInsert As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				cmdInsert.ExecuteNonQuery()
			End Using

			Return guidRecertificationSignageID

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Function

	''' <summary>
	''' Transactional insert with a caller-supplied key; commit and rollback stay with the caller.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
			 ByVal stTransaction As SqlClient.SqlTransaction, _
			ByVal guidRecertificationSignageID As Guid, _
			ByVal strRecertificationSignage As String, _
			ByVal intRecertificationSignageOrder As Integer, _
			ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "INSERT INTO [iRecertificationSignage] " & _
			 "([RecertificationSignageID], [RecertificationSignage], [RecertificationSignageOrder], [RecertificationSignageIsActive]) " & _
			 "VALUES (@RecertificationSignageID, @RecertificationSignage, @RecertificationSignageOrder, @RecertificationSignageIsActive)"

			'Execute the insert
			Using cmdInsert As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdInsert.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdInsert.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdInsert.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdInsert.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				cmdInsert.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Insert: Error inserting record to table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Overwrites all three data columns of the row whose RecertificationSignageID matches. A key
	''' with no matching row changes nothing and raises no error, because the affected-row count
	''' from ExecuteNonQuery is discarded.
	''' </summary>
	Friend Shared Sub Update(ByVal guidRecertificationSignageID As Guid, _
		  ByVal strRecertificationSignage As String, _
		  ByVal intRecertificationSignageOrder As Integer, _
		  ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			 "[RecertificationSignage] = @RecertificationSignage, " & _
			 "[RecertificationSignageOrder] = @RecertificationSignageOrder, " & _
			 "[RecertificationSignageIsActive] = @RecertificationSignageIsActive " & _
			 "WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cnUpdate As New SqlClient.SqlConnection(gConnectionString)
				cnUpdate.Open()
				Using cmdUpdate As New SqlClient.SqlCommand(strSQL, cnUpdate)
					cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					cmdUpdate.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
					cmdUpdate.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
					cmdUpdate.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
					cmdUpdate.ExecuteNonQuery()
				End Using
				cnUpdate.Close()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	Friend Shared Sub Update(ByVal guidRecertificationSignageID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		Try

			'Build the SQl string
			Dim lstSQL As New List(Of String)
			' Names are checked before any connection is opened, so a malformed name fails without
			' a database call. The ApplicationException thrown here is inside the Try, so it
			' reaches the caller wrapped a second time with the Update prefix.
			For Each spParameter As SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				Else
					' TrimStart removes every leading @, so "@@Col" becomes column [Col] while the
					' placeholder keeps "@@Col".
					lstSQL.Add("[" + spParameter.ParameterName.TrimStart("@"c) + "] = " + spParameter.ParameterName)
				End If
			Next
			' With parameters @RecertificationSignage and @RecertificationSignageIsActive this
			' gives "UPDATE [iRecertificationSignage] SET [RecertificationSignage] =
			' @RecertificationSignage, [RecertificationSignageIsActive] =
			' @RecertificationSignageIsActive WHERE [RecertificationSignageID] =
			' @RecertificationSignageID". With no parameters the SET clause is empty, and the
			' server rejects the statement; that error surfaces as the wrapped exception below.
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			  String.Join(", ", lstSQL.ToArray) & _
			  " WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cnUpdate As New SqlClient.SqlConnection(gConnectionString)
				cnUpdate.Open()
				Using cmdUpdate As New SqlClient.SqlCommand(strSQL, cnUpdate)
					' This method adds the key parameter itself, so callers pass only the columns
					' to change.
					cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					' The caller's own SqlParameter objects are added with whatever types and
					' values the caller set on them.
					cmdUpdate.Parameters.AddRange(aspParams)
					cmdUpdate.ExecuteNonQuery()
				End Using
				cnUpdate.Close()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Full-column update on the caller's open connection, which stays open afterwards.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
	  ByVal guidRecertificationSignageID As Guid, _
	  ByVal strRecertificationSignage As String, _
	  ByVal intRecertificationSignageOrder As Integer, _
	  ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			  "[RecertificationSignage] = @RecertificationSignage, " & _
			  "[RecertificationSignageOrder] = @RecertificationSignageOrder, " & _
			  "[RecertificationSignageIsActive] = @RecertificationSignageIsActive " & _
			  "WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdUpdate.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdUpdate.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdUpdate.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Partial update on the caller's connection; the SET clause is built from parameter names as
	''' in the private-connection overload.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal guidRecertificationSignageID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		Try

			'Build the SQl string
			Dim lstSQL As New List(Of String)
			For Each spParameter As SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				Else
					lstSQL.Add("[" + spParameter.ParameterName.TrimStart("@"c) + "] = " + spParameter.ParameterName)
				End If
			Next
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			  String.Join(", ", lstSQL.ToArray) & _
			  " WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection)
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdUpdate.Parameters.AddRange(aspParams)
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Full-column update inside the caller's transaction; the change is undone if the caller rolls
	''' back.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal stTransaction As SqlClient.SqlTransaction, _
			 ByVal guidRecertificationSignageID As Guid, _
			 ByVal strRecertificationSignage As String, _
			 ByVal intRecertificationSignageOrder As Integer, _
			 ByVal blnRecertificationSignageIsActive As Boolean)

		Try

			'Build the SQl string
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			  "[RecertificationSignage] = @RecertificationSignage, " & _
			  "[RecertificationSignageOrder] = @RecertificationSignageOrder, " & _
			  "[RecertificationSignageIsActive] = @RecertificationSignageIsActive " & _
			  "WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdUpdate.Parameters.Add("@RecertificationSignage", SqlDbType.NVarChar).Value = strRecertificationSignage
				cmdUpdate.Parameters.Add("@RecertificationSignageOrder", SqlDbType.Int).Value = intRecertificationSignageOrder
				cmdUpdate.Parameters.Add("@RecertificationSignageIsActive", SqlDbType.Bit).Value = blnRecertificationSignageIsActive
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Partial update inside the caller's transaction, combining the name-driven SET clause with
	''' transactional execution.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
		 ByVal stTransaction As SqlClient.SqlTransaction, _
		 ByVal guidRecertificationSignageID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		Try

			'Build the SQl string
			Dim lstSQL As New List(Of String)
			For Each spParameter As SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				Else
					lstSQL.Add("[" + spParameter.ParameterName.TrimStart("@"c) + "] = " + spParameter.ParameterName)
				End If
			Next
			Dim strSQL As String = "UPDATE [iRecertificationSignage] SET " & _
			  String.Join(", ", lstSQL.ToArray) & _
			  " WHERE [RecertificationSignageID] = @RecertificationSignageID"

			'Execute the update
			Using cmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmdUpdate.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				cmdUpdate.Parameters.AddRange(aspParams)
				cmdUpdate.ExecuteNonQuery()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.Update: Error updating record in table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

	End Sub

	''' <summary>
	''' Returns the first row the unfiltered SELECT yields, or Nothing when the table is empty. The
	''' query has no ORDER BY, so when the table holds several rows, which one comes first is left
	''' to the server.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriRecertificationSignage

		' Starts as Nothing, so the empty-table case reaches the final Return unchanged.
		Dim drRecertificationSignage As clsDriRecertificationSignage = Nothing

		Try

			'Build the SQl string
			Dim strSQL As String = "SELECT [RecertificationSignageID], " & _
			 "[RecertificationSignage], " & _
			 "[RecertificationSignageOrder], " & _
			 "[RecertificationSignageIsActive] " & _
			 "FROM [iRecertificationSignage]"

			Using cnSelect As New SqlClient.SqlConnection(gConnectionString)
				' Opened explicitly; the adapter then uses this open connection and leaves it open
				' for the Close below.
				cnSelect.Open()
				Using cmdSelect As New SqlClient.SqlCommand(strSQL, cnSelect)
					Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
						' The adapter fills a clsDtiRecertificationSignage instance, and the row
						' that is kept is cast to clsDriRecertificationSignage.
						Using dtRecertificationSignage As New clsDtiRecertificationSignage
							daSelect.Fill(dtRecertificationSignage)
							' Only row 0 is kept; any further rows are ignored.
							If dtRecertificationSignage.Rows.Count > 0 Then drRecertificationSignage = DirectCast(dtRecertificationSignage.Rows(0), clsDriRecertificationSignage)
						End Using
					End Using
				End Using
				cnSelect.Close()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

		' The Return sits after the Try, so every error path leaves by throwing and never returns
		' Nothing.
		Return drRecertificationSignage

	End Function

	''' <summary>
	''' Returns the first row that matches all given parameters, each compared for equality with the
	''' column of the same name. With no parameters there is no WHERE clause, so it behaves like the
	''' parameterless overload.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriRecertificationSignage

		Dim drRecertificationSignage As clsDriRecertificationSignage = Nothing

		Try

			Dim lstSQL As New List(Of String)
			For Each spParameter As SqlClient.SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
				Else
					' Unlike Update, Trim strips @ from both ends, so "@Name@" maps to column
					' [Name] while the placeholder keeps the full name.
					lstSQL.Add("[" + spParameter.ParameterName.Trim("@"c) + "] = " + spParameter.ParameterName)
				End If
			Next

			'Build the SQl string
			Dim strSQL As String = "SELECT [RecertificationSignageID], " & _
			  "[RecertificationSignage], " & _
			  "[RecertificationSignageOrder], " & _
			  "[RecertificationSignageIsActive] " & _
			  "FROM [iRecertificationSignage]"
			' Conditions are joined with AND, so passing @RecertificationSignageIsActive and
			' @RecertificationSignageOrder yields "WHERE [RecertificationSignageIsActive] =
			' @RecertificationSignageIsActive AND [RecertificationSignageOrder] =
			' @RecertificationSignageOrder". With an empty list the statement is left without a
			' WHERE clause.
			If lstSQL.Count > 0 Then strSQL += " WHERE " & Join(lstSQL.ToArray, " AND ")

			Using cnSelect As New SqlClient.SqlConnection(gConnectionString)
				cnSelect.Open()
				Using cmdSelect As New SqlClient.SqlCommand(strSQL, cnSelect)
					' Added before the adapter runs the command, so every placeholder in the WHERE
					' clause has a value bound to it.
					cmdSelect.Parameters.AddRange(aspParams)
					Using daSelect As New SqlClient.SqlDataAdapter(cmdSelect)
						Using dtRecertificationSignage As New clsDtiRecertificationSignage
							daSelect.Fill(dtRecertificationSignage)
							' Keeps only the first match; without an ORDER BY, which of several
							' matching rows comes first is left to the server.
							If dtRecertificationSignage.Rows.Count > 0 Then drRecertificationSignage = DirectCast(dtRecertificationSignage.Rows(0), clsDriRecertificationSignage)
						End Using
					End Using
				End Using
				cnSelect.Close()
			End Using

		Catch eError As System.Threading.ThreadAbortException
			Throw

		Catch eError As Exception
			Throw New System.ApplicationException("clsDbiRecertificationSignage.GetDataRow: Error retrieving data from table ""iRecertificationSignage"": " & eError.Message, eError)

		End Try

		' Nothing when no row matched the conditions.
		Return drRecertificationSignage

	End Function

#End Region

End Class
