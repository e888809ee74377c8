' Writes rows of the iJobContacts table with parameterized SQL, through six Insert overloads and
' two Update overloads. The Insert overloads differ in two ways. The key is either generated with
' Guid.NewGuid and returned, or supplied by the caller. The connection is either opened and closed
' per call from gConnectionString, taken already open from the caller, or taken from the caller
' together with a SqlTransaction. Every nullable argument that is Nothing or has no value is sent
' as DBNull, so the column is stored as SQL NULL. Any failure other than ThreadAbortException is
' rethrown as an ApplicationException naming the class and method, with the original exception
' kept as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobContacts

#Region "Insert Method without Transactions"
	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Function Insert(
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	) As Guid

		' This overload generates the key and manages its own connection. All eight columns are
		' listed, so an unset argument stores an explicit NULL rather than any column default.
		' Each @ name in the VALUES list must match a parameter added below.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' Declared outside the Try so that its value can be returned after the Try block ends.
		Dim guidJobContactsID As Guid

		' Create a new instance of a Connection object.
		Try

			' The key is made on the client before any database work, so the caller learns the new
			' row's ID without reading it back.
			guidJobContactsID = System.Guid.NewGuid
			' Using disposes the connection even when Open or ExecuteNonQuery throws and control
			' jumps to the Catch blocks.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				' A failure here, such as an unreachable server or a bad connection string, is
				' wrapped by the general Catch below like any other error.
				scConnection.Open()

				' Create a new instance of a Command object.
				Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection)

					' The key is the only parameter that is never NULL.
					scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
					' A SqlParameter whose Value is left as Nothing is not sent at all, and the
					' query then fails for a missing parameter. Each empty argument is therefore
					' mapped to DBNull.Value.
					If Not guidJobContactTypeID.HasValue Then
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
					Else
						' HasValue is True here, so the boxed Guid carries the actual value.
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
					End If
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					' Only Nothing becomes NULL. An empty string "" is stored as an empty string,
					' not as NULL.
					If strJobContactName Is Nothing Then
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
					End If
					If strJobContactPhone Is Nothing Then
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
					End If
					If strJobContactMobile Is Nothing Then
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
					End If
					If strJobContactEmail Is Nothing Then
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
					End If
					' True is stored as 1 and False as 0; an empty Boolean? is stored as NULL.
					If Not blnJobContactIsActive.HasValue Then
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
					End If


					' The row count is not checked. If the server rejects the row, for example on
					' a constraint, a SqlException is raised here and wrapped below.
					scCommand.ExecuteNonQuery()

				End Using

				' End Using would also close the connection; this line runs only when the insert
				' succeeded.
				scConnection.Close()


			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Kept apart from the general handler, so a thread abort surfaces as itself and is not
			' turned into an ApplicationException.
			Throw

		Catch ex As Exception

			' For example, a SqlException with message "X" becomes "clsDbiJobContacts.Insert:
			' Error inserting record to table "iJobContacts": X". The SqlException stays available
			' as InnerException.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

		' Reached only when the insert succeeded, so a caller never receives a key for a row that
		' was not written.
		Return (guidJobContactsID)

	End Function

	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Sub Insert(
		ByVal guidJobContactsID As Guid,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	)

		' Same statement as the generating overload, but the caller supplies JobContactsID. This
		' method does not check whether that key already exists.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' Create a new instance of a Connection object.
		Try
			' The connection lives only for this one statement and is disposed at End Using on
			' every path.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				' The connection must be open before the command below can execute.
				scConnection.Open()

				' Create a new instance of a Command object.
				Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection)

					' The caller's key is written exactly as given. Whether a repeated key is
					' rejected depends on the table, not on this code.
					scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
					If Not guidJobContactTypeID.HasValue Then
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
					End If
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					If strJobContactName Is Nothing Then
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
					End If
					If strJobContactPhone Is Nothing Then
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
					End If
					If strJobContactMobile Is Nothing Then
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
					End If
					If strJobContactEmail Is Nothing Then
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
					End If
					If Not blnJobContactIsActive.HasValue Then
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
					End If


					' Any server-side rejection raises here and is wrapped by the Catch below.
					scCommand.ExecuteNonQuery()

				End Using

				' Runs only on success; End Using disposes the connection on the failure path too.
				scConnection.Close()


			End Using

		Catch ex As System.Threading.ThreadAbortException
			' A thread abort passes through unwrapped.
			Throw

		Catch ex As Exception

			' The message names Insert for both key styles, so the text alone does not show which
			' overload failed.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

	End Sub
#End Region 'Insert Method without Transactions

#Region "Insert Method with Connection"
	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Function Insert(
		ByVal scConnection As SqlClient.SqlConnection,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	) As Guid

		' The caller owns scConnection. It must already be open, and this method never opens,
		' closes or disposes it, so several calls can share one connection.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' Declared outside the Try so that it can be returned after the block.
		Dim guidJobContactsID As Guid

		' Only the command is created and disposed here; the connection outlives the call.
		Try

			' Generated before the command is built, and returned only if ExecuteNonQuery
			' succeeds.
			guidJobContactsID = System.Guid.NewGuid
			' Create a new instance of a Command object.
			Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection)

				' The key parameter is always set and never NULL.
				scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
				If Not guidJobContactTypeID.HasValue Then
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If strJobContactName Is Nothing Then
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
				End If
				If strJobContactPhone Is Nothing Then
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
				End If
				If strJobContactMobile Is Nothing Then
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
				End If
				If strJobContactEmail Is Nothing Then
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
				End If
				If Not blnJobContactIsActive.HasValue Then
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
				End If


				' No transaction is attached. If the caller has a local transaction pending on
				' this connection, SqlCommand refuses to execute; the overload that takes
				' stTransaction must be used instead.
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown untouched.
			Throw

		Catch ex As Exception

			' A closed or broken caller connection also ends up here, wrapped with the class and
			' method name.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

		' Returned only after the row was written on the caller's connection.
		Return (guidJobContactsID)

	End Function

	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Sub Insert(
		ByVal scConnection As SqlClient.SqlConnection,
		ByVal guidJobContactsID As Guid,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	)

		' The caller supplies both the open connection and the key. Nothing here opens or closes
		' the connection.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' Any failure, including a closed connection, is reported through the wrapping Catch
		' below.
		Try

			' Create a new instance of a Command object.
			Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection)

				' Written as given; uniqueness is left to the caller and the table.
				scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
				If Not guidJobContactTypeID.HasValue Then
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If strJobContactName Is Nothing Then
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
				End If
				If strJobContactPhone Is Nothing Then
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
				End If
				If strJobContactMobile Is Nothing Then
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
				End If
				If strJobContactEmail Is Nothing Then
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
				End If
				If Not blnJobContactIsActive.HasValue Then
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
				End If


				' As in the other connection-only overload, this fails if a local transaction is
				' pending on the connection.
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are not wrapped.
			Throw

		Catch ex As Exception

			' The same message text is used as in the overloads that open their own connection.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

	End Sub
#End Region 'Insert Method with Connection

#Region "Insert Method with Transactions"
	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Function Insert(
		ByVal scConnection As SqlClient.SqlConnection,
		ByVal stTransaction As SqlClient.SqlTransaction,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	) As Guid

		' The command is enlisted in stTransaction, which must belong to scConnection. The row
		' becomes final only when the caller commits, and this method never commits or rolls back.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' Holds the generated key until the method returns it.
		Dim guidJobContactsID As Guid

		' Errors roll nothing back here; deciding on rollback is left to whoever owns
		' stTransaction.
		Try

			' If the caller later rolls the transaction back, the key returned here will name a
			' row that no longer exists.
			guidJobContactsID = System.Guid.NewGuid
			' Create a new instance of a Command object.
			Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection, stTransaction)

				' The key parameter is always set.
				scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
				If Not guidJobContactTypeID.HasValue Then
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If strJobContactName Is Nothing Then
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
				End If
				If strJobContactPhone Is Nothing Then
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
				End If
				If strJobContactMobile Is Nothing Then
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
				End If
				If strJobContactEmail Is Nothing Then
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
				End If
				If Not blnJobContactIsActive.HasValue Then
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
				End If


				' Until the caller commits, the inserted row is written only within stTransaction.
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown unchanged.
			Throw

		Catch ex As Exception

			' The transaction is not rolled back on this path; a caller that catches this
			' exception still holds an open transaction.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

		' Returned once the insert has run inside the transaction, not once it is committed.
		Return (guidJobContactsID)

	End Function

	''' <summary>
	''' Inserts a record into the iJobContacts table.
	''' </summary>
	Friend Shared Sub Insert(
		ByVal scConnection As SqlClient.SqlConnection,
		ByVal stTransaction As SqlClient.SqlTransaction,
		ByVal guidJobContactsID As Guid,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	)

		' Same as the generating transactional overload, except the caller also chooses the key.
		Const strSqlInsert As String = "INSERT INTO [iJobContacts] ([JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive]) VALUES (@JobContactsID, @JobContactTypeID, @JobID, @JobContactName, @JobContactPhone, @JobContactMobile, @JobContactEmail, @JobContactIsActive)"

		' The caller keeps ownership of both the connection and the transaction.
		Try

			' Create a new instance of a Command object.
			Using scCommand As New SqlClient.SqlCommand(strSqlInsert, scConnection, stTransaction)

				' Written as supplied; nothing here checks for an existing row with this key.
				scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
				If Not guidJobContactTypeID.HasValue Then
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If strJobContactName Is Nothing Then
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
				End If
				If strJobContactPhone Is Nothing Then
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
				End If
				If strJobContactMobile Is Nothing Then
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
				End If
				If strJobContactEmail Is Nothing Then
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
				End If
				If Not blnJobContactIsActive.HasValue Then
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
				End If


				' The row stays uncommitted until the caller commits stTransaction.
				scCommand.ExecuteNonQuery()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown without wrapping.
			Throw

		Catch ex As Exception

			' Wrapped without touching the transaction; rollback stays with the caller.
			Throw New System.ApplicationException( _
				String.Format("{0}.Insert: Error inserting record to table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

	End Sub
#End Region 'Insert Method with Transactions


#Region "Update Method without Transactions"
	''' <summary>
	''' Updates a record in the iJobContacts table.
	''' </summary>
	Friend Shared Sub Update(
		ByVal guidJobContactsID As Guid,
		ByVal guidJobContactTypeID As Guid?,
		ByVal decJobID As Decimal?,
		ByVal strJobContactName As String,
		ByVal strJobContactPhone As String,
		ByVal strJobContactMobile As String,
		ByVal strJobContactEmail As String,
		ByVal blnJobContactIsActive As Boolean?
	)

		' Overwrites all seven non-key columns of the matching row. Passing Nothing sets a column
		' to NULL rather than leaving it unchanged. Only the row whose JobContactsID equals the
		' key is touched.
		Const strSqlUpdate As String = "UPDATE [iJobContacts] SET [JobContactTypeID] = @JobContactTypeID, [JobID] = @JobID, [JobContactName] = @JobContactName, [JobContactPhone] = @JobContactPhone, [JobContactMobile] = @JobContactMobile, [JobContactEmail] = @JobContactEmail, [JobContactIsActive] = @JobContactIsActive WHERE [JobContactsID] = @JobContactsID"

		' Create a new instance of a Connection object.
		Try
			' Opens a private connection for this single statement, disposed at End Using.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)

				' Must be open before ExecuteNonQuery runs.
				scConnection.Open()

				' Create a new instance of a Command object.
				Using scCommand As New SqlClient.SqlCommand(strSqlUpdate, scConnection)

					' @JobContactsID is used only in the WHERE clause, to pick the row.
					scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
					' Same mapping as the inserts: an empty value writes NULL into the column.
					If Not guidJobContactTypeID.HasValue Then
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactTypeID", SqlDbType.UniqueIdentifier).Value = guidJobContactTypeID
					End If
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					If strJobContactName Is Nothing Then
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						' Only Nothing clears the column; "" is stored as an empty string.
						scCommand.Parameters.Add("@JobContactName", SqlDbType.NVarChar).Value = strJobContactName
					End If
					If strJobContactPhone Is Nothing Then
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactPhone", SqlDbType.NVarChar).Value = strJobContactPhone
					End If
					If strJobContactMobile Is Nothing Then
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactMobile", SqlDbType.NVarChar).Value = strJobContactMobile
					End If
					If strJobContactEmail Is Nothing Then
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactEmail", SqlDbType.NVarChar).Value = strJobContactEmail
					End If
					If Not blnJobContactIsActive.HasValue Then
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobContactIsActive", SqlDbType.Bit).Value = blnJobContactIsActive
					End If


					' The affected-row count is discarded. An ID that matches no row updates
					' nothing and raises no error.
					scCommand.ExecuteNonQuery()

				End Using

				' Runs only on success; the Using disposes the connection in every case.
				scConnection.Close()


			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts pass through as themselves.
			Throw

		Catch ex As Exception

			' For example, message "X" becomes "clsDbiJobContacts.Update: Error updating record in
			' table "iJobContacts": X", with the original exception as InnerException.
			Throw New System.ApplicationException( _
				String.Format("{0}.Update: Error updating record in table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

	End Sub
#End Region 'Update Method without Transactions

#Region "Update Method without Transactions and with Parameters"
	''' <summary>
	''' Updates a record in the iJobContacts table.
	''' </summary>
	Friend Shared Sub Update( _
		ByVal guidJobContactsID As Guid, _
		ParamArray ByVal aspParams() As SqlParameter)

		' Updates only the columns the caller names. The column list is built from the parameter
		' names, so each name must be "@" followed by an exact column name.
		Dim astrSetClauses As New List(Of String)
		' Built at run time, unlike the constant statements of the other methods.
		Dim strSqlUpdate As String
		Dim spParam As SqlParameter
		Dim scConnection As SqlClient.SqlConnection
		Dim scCommand As SqlClient.SqlCommand

		Try
			' Any invalid parameter stops the update before a connection is opened.
			For Each spParam In aspParams
				' The check runs before the name is used in SQL text, so a name without "@" cannot
				' reach the statement.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				End If
				' Turns a parameter into a SET item. For example, "@JobContactEmail" yields
				' "[JobContactEmail] = @JobContactEmail". TrimStart strips every leading "@", not
				' just one.
				astrSetClauses.Add( _
					"[" + spParam.ParameterName.TrimStart("@".ToCharArray) _
					+ "] = " + spParam.ParameterName)
			Next

			' For example, with @JobContactName and @JobContactIsActive this gives "UPDATE
			' [iJobContacts] SET [JobContactName] = @JobContactName, [JobContactIsActive] =
			' @JobContactIsActive WHERE [JobContactsID] = @JobContactsID". With no parameters
			' nothing follows SET, and the server rejects the statement.
			strSqlUpdate = _
				"UPDATE [iJobContacts] SET " _
				 + String.Join(", ", astrSetClauses.ToArray) _
				 + " WHERE [JobContactsID] = @JobContactsID"

			' Create a new instance of a Connection object.
			scConnection = New SqlClient.SqlConnection(gConnectionString)
			' Try/Finally does here what Using does in the other methods: the connection is
			' disposed whether or not the update succeeds.
			Try

				' An Open failure skips the inner block, and the outer Finally still disposes the
				' connection.
				scConnection.Open()

				' Create a new instance of a Command object.
				scCommand = New SqlClient.SqlCommand(strSqlUpdate, scConnection)
				' Guarantees that the command is disposed before the connection.
				Try

					' Added first; a caller parameter also named @JobContactsID would duplicate
					' this name and make the command fail.
					scCommand.Parameters.Add("@JobContactsID", SqlDbType.UniqueIdentifier).Value = guidJobContactsID
					' Attaches the caller's own SqlParameter objects to this command's collection,
					' so their values and types are sent exactly as the caller set them.
					scCommand.Parameters.AddRange(aspParams)
					' As in the other Update, a key that matches no row updates nothing and raises
					' no error.
					scCommand.ExecuteNonQuery()

				Finally
					' The guard skips Dispose if scCommand was never assigned.
					If Not scCommand Is Nothing Then
						scCommand.Dispose()
					End If
				End Try

				' Reached only on success; the Finally below disposes the connection regardless.
				scConnection.Close()


			Finally
				' Runs on both the success and the failure path, before the outer Catch wraps any
				' error.
				If Not scConnection Is Nothing Then
					scConnection.Dispose()
				End If
			End Try

		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are kept out of the wrapping handler.
			Throw

		Catch ex As Exception

			' A missing "@" is also reported here: its own ApplicationException is wrapped again,
			' and its text is carried inside this message.
			Throw New System.ApplicationException( _
				String.Format("{0}.Update: Error updating record in table ""iJobContacts"": {1}", _
					"clsDbiJobContacts", ex.Message), ex)

		End Try

	End Sub
#End Region 'Update Method without Transactions and with Parameters


End Class ' clsDbiJobContacts
