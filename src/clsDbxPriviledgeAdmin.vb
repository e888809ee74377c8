' Writes rows to the xPriviledgeAdmin table with parameterised SQL through six Insert overloads
' and one Update, each binding every argument and turning a Nothing string or an empty nullable
' into DBNull. The Insert overloads vary in two ways. The key is either made here with
' Guid.NewGuid and returned, or supplied by the caller. The method either opens its own connection
' from gConnectionString, runs on a caller's open connection, or runs on a caller's connection
' inside a caller's transaction. Only the self-connecting methods open and close anything; in the
' others the caller owns the connection, any transaction, and its commit or rollback. Every method
' rethrows ThreadAbortException unchanged, which needs that catch to come before the general one,
' and wraps any other failure in an ApplicationException that keeps the original as
' InnerException.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

'''<summary>
'''Data access object (DAO) class which provides strongly-typed access to table "xPriviledgeAdmin".
'''</summary>
Partial Friend NotInheritable Class clsDbxPriviledgeAdmin

	''' <summary>
	''' The key is made here and returned, so the caller learns the new row's ID without reading it
	''' back. The method opens a short-lived connection of its own, so the insert runs outside any
	''' transaction the caller may hold.
	''' </summary>
	Friend Shared Function Insert(ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?) As Guid

		' The statement text is identical in all six Insert overloads, so a new column needs
		' adding to each of them, together with a matching parameter.
		Dim strInsertStatement As String
		' Only handed back when the insert succeeded, because every failure leaves through a Throw
		' in one of the catch blocks.
		Dim guidPriviledgeAdminID As Guid

		' The connection is opened inside the Try as well, so a bad connection string or an
		' unreachable server also surfaces as the wrapped ApplicationException rather than as a
		' raw SqlException.
		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Generate new ID for table "xPriviledgeAdmin's" primary key: 
			'i.e. "PriviledgeAdminID":
			guidPriviledgeAdminID = Guid.NewGuid()

			'Instantiate connection:
			Using scConnection As New SqlConnection(gConnectionString)

				'Open database connection:
				scConnection.Open()

				'Instantiate command:
				Using scCommand As New SqlCommand(strInsertStatement, scConnection)

					'Add parameters:
					scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
					' A parameter whose Value is Nothing counts as not supplied and the statement
					' fails, so each optional argument is switched to DBNull.Value to store NULL.
					' An empty string is not Nothing, so "" is stored as an empty string, not
					' NULL.
					If strPriviledgeAdminForm Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						' NVarChar is bound without a size, so the parameter's size is taken from
						' the length of the string passed on each call.
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
					End If
					If strPriviledgeAdminMenu Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
					End If
					If strPriviledgeAdminObjects Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
					End If
					' A Decimal? with no value would box to Nothing, not DBNull, which is why
					' HasValue is tested before binding rather than assigning the nullable
					' directly.
					If Not decPrivilegeID.HasValue Then
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
					End If
					' A Boolean? that has a value is sent as 1 for True and 0 for False in the Bit
					' column; one with no value stores NULL, which is neither.
					If Not blnPriviledgeAdminEnable.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
					End If
					If Not blnPriviledgeAdminVisible.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
					End If

					'Execute command:
					scCommand.ExecuteNonQuery()

				End Using

				'Close database connection:
				scConnection.Close()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' Wrapping keeps the original exception as InnerException and prefixes its text. A
			' server error becomes "clsDbxPriviledgeAdmin.Insert: Error inserting record to table
			' "xPriviledgeAdmin": " followed by the server's message. All six Insert overloads use
			' this same prefix, so only the inner exception and stack trace tell which one failed.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

		' Reached only when ExecuteNonQuery returned without throwing, so the ID given back is
		' that of the row just written.
		Return guidPriviledgeAdminID

	End Function

	''' <summary>
	''' The caller supplies the key, so it is known before the call. Nothing here checks whether a
	''' row with that ID already exists; whatever the database does with a repeated ID comes back
	''' through the wrapped exception.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidPriviledgeAdminID As Guid, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?)

		Dim strInsertStatement As String

		' Same flow as the generating overload without the NewGuid step; the given ID goes into
		' @PriviledgeAdminID as is.
		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Instantiate connection:
			Using scConnection As New SqlConnection(gConnectionString)

				'Open database connection:
				scConnection.Open()

				'Instantiate command:
				Using scCommand As New SqlCommand(strInsertStatement, scConnection)

					'Add parameters:
					scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
					' Nothing and DBNull handling matches the generating overload, so both paths
					' store the same row for the same arguments.
					If strPriviledgeAdminForm Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
					End If
					If strPriviledgeAdminMenu Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
					End If
					If strPriviledgeAdminObjects Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
					End If
					If Not decPrivilegeID.HasValue Then
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
					End If
					If Not blnPriviledgeAdminEnable.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
					End If
					If Not blnPriviledgeAdminVisible.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
					End If

					'Execute command:
					scCommand.ExecuteNonQuery()

				End Using

				'Close database connection:
				scConnection.Close()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' The message is identical to the other Insert overloads, so the inner exception is
			' the place to distinguish the causes of a failure.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

	End Sub

	''' <summary>
	''' Runs on the caller's connection and never opens, closes or disposes it. The connection must
	''' already be open, since ExecuteNonQuery on a closed connection throws
	''' InvalidOperationException, which reaches the caller wrapped. If the connection has a pending
	''' local transaction, ADO.NET refuses a command that does not carry it, so that case needs the
	''' SqlTransaction overloads.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?) As Guid

		Dim strInsertStatement As String
		Dim guidPriviledgeAdminID As Guid

		' Only the command is inside a Using here, so after the call the caller's connection is
		' still open for further statements.
		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Generate new ID for table "xPriviledgeAdmin's" primary key: 
			'i.e. "PriviledgeAdminID":
			guidPriviledgeAdminID = Guid.NewGuid()

			'Instantiate command:
			Using scCommand As New SqlCommand(strInsertStatement, scConnection)

				'Add parameters:
				scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
				' Binding is the same as in the self-connecting overloads, so a given set of
				' arguments produces the same row whichever connection mode is used.
				If strPriviledgeAdminForm Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
				End If
				If strPriviledgeAdminMenu Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
				End If
				If strPriviledgeAdminObjects Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
				End If
				If Not decPrivilegeID.HasValue Then
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
				End If
				If Not blnPriviledgeAdminEnable.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
				End If
				If Not blnPriviledgeAdminVisible.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
				End If

				'Execute command:
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' A closed or broken caller connection is reported here too, under the same Insert
			' prefix.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

		' Returned while the caller still holds the connection, so the key can be used directly in
		' follow-up statements on it.
		Return guidPriviledgeAdminID

	End Function

	''' <summary>
	''' Caller-supplied key on a caller-owned open connection. Nothing is opened or closed here, and
	''' the same pending-transaction restriction as the overload above applies.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal guidPriviledgeAdminID As Guid, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?)

		Dim strInsertStatement As String

		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Instantiate command:
			Using scCommand As New SqlCommand(strInsertStatement, scConnection)

				'Add parameters:
				scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
				' Each argument is checked on its own, so any mix of NULL and set columns can be
				' written, from all optional values being NULL to all being set.
				If strPriviledgeAdminForm Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
				End If
				If strPriviledgeAdminMenu Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
				End If
				If strPriviledgeAdminObjects Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
				End If
				If Not decPrivilegeID.HasValue Then
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
				End If
				If Not blnPriviledgeAdminEnable.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
				End If
				If Not blnPriviledgeAdminVisible.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
				End If

				'Execute command:
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' The caller's connection stays open after this wrapped failure, so the caller must
			' still dispose of it.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

	End Sub

	''' <summary>
	''' The command is created with the caller's transaction, so the row is kept or undone by that
	''' transaction's Commit or Rollback. stTransaction must belong to scConnection. The connection
	''' is left open, and the transaction is neither committed nor rolled back here.
	''' </summary>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?) As Guid

		Dim strInsertStatement As String
		Dim guidPriviledgeAdminID As Guid

		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Generate new ID for table "xPriviledgeAdmin's" primary key: 
			'i.e. "PriviledgeAdminID":
			guidPriviledgeAdminID = Guid.NewGuid()

			'Instantiate command:
			Using scCommand As New SqlCommand(strInsertStatement, scConnection, stTransaction)

				'Add parameters:
				scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
				' The transaction is already attached through the SqlCommand constructor, so
				' parameter binding below is unaffected by it.
				If strPriviledgeAdminForm Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
				End If
				If strPriviledgeAdminMenu Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
				End If
				If strPriviledgeAdminObjects Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
				End If
				If Not decPrivilegeID.HasValue Then
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
				End If
				If Not blnPriviledgeAdminEnable.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
				End If
				If Not blnPriviledgeAdminVisible.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
				End If

				'Execute command:
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' On failure the exception is wrapped but the transaction is left alone, so deciding
			' whether to roll back stays with the caller.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

		' The ID is returned before any commit, so it names a row that disappears again if the
		' caller rolls the transaction back.
		Return guidPriviledgeAdminID

	End Function

	''' <summary>
	''' Caller-supplied key inside the caller's transaction, so the key is known before the call and
	''' can appear in other statements of the same transaction.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidPriviledgeAdminID As Guid, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?)

		Dim strInsertStatement As String

		Try

			'Create insert statement:
			strInsertStatement = _
                "INSERT INTO [xPriviledgeAdmin] " & _
                    "([PriviledgeAdminID], [PriviledgeAdminForm], [PriviledgeAdminMenu], [PriviledgeAdminObjects], [PrivilegeID], [PriviledgeAdminEnable], [PriviledgeAdminVisible]) " & _
                "VALUES " & _
                    "(@PriviledgeAdminID, @PriviledgeAdminForm, @PriviledgeAdminMenu, @PriviledgeAdminObjects, @PrivilegeID, @PriviledgeAdminEnable, @PriviledgeAdminVisible)"

			'Instantiate command:
			Using scCommand As New SqlCommand(strInsertStatement, scConnection, stTransaction)

				'Add parameters:
				scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
				' The same Nothing-to-DBNull rules apply inside a transaction; NULLs written here
				' are committed or rolled back with the rest of the caller's work.
				If strPriviledgeAdminForm Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
				End If
				If strPriviledgeAdminMenu Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
				End If
				If strPriviledgeAdminObjects Is Nothing Then
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
				End If
				If Not decPrivilegeID.HasValue Then
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
				End If
				If Not blnPriviledgeAdminEnable.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
				End If
				If Not blnPriviledgeAdminVisible.HasValue Then
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
				End If

				'Execute command:
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' The transaction and connection remain the caller's after this exception, exactly as
			' after a successful call.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Insert: Error inserting record to table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

	End Sub

	''' <summary>
	''' Overwrites every non-key column of the row whose PriviledgeAdminID matches, so it is not a
	''' partial update. Passing Nothing for strPriviledgeAdminMenu sets that column to NULL rather
	''' than leaving it as it was, so callers must pass the current values of columns they mean to
	''' keep. The ID appears only in the WHERE clause and is never changed. The method always uses
	''' its own connection, so it cannot join a caller's transaction.
	''' </summary>
	Friend Shared Sub Update(ByVal guidPriviledgeAdminID As Guid, ByVal strPriviledgeAdminForm As String, ByVal strPriviledgeAdminMenu As String, ByVal strPriviledgeAdminObjects As String, ByVal decPrivilegeID As Decimal?, ByVal blnPriviledgeAdminEnable As Boolean?, ByVal blnPriviledgeAdminVisible As Boolean?)

		Dim strUpdateStatement As String

		' When no row has the given ID, the UPDATE affects zero rows. The count returned by
		' ExecuteNonQuery is discarded, so the call still returns normally and the caller cannot
		' tell whether anything changed.
		Try

			'Create update statement:
			strUpdateStatement = _
                "UPDATE [xPriviledgeAdmin] SET " & _
                    "[PriviledgeAdminForm] = @PriviledgeAdminForm, " & _
                    "[PriviledgeAdminMenu] = @PriviledgeAdminMenu, " & _
                    "[PriviledgeAdminObjects] = @PriviledgeAdminObjects, " & _
                    "[PrivilegeID] = @PrivilegeID, " & _
                    "[PriviledgeAdminEnable] = @PriviledgeAdminEnable, " & _
                    "[PriviledgeAdminVisible] = @PriviledgeAdminVisible" & _
                " WHERE [PriviledgeAdminID] = @PriviledgeAdminID"

			'Instantiate connection:
			Using scConnection As New SqlConnection(gConnectionString)

				'Open database connection:
				scConnection.Open()

				'Instantiate command:
				Using scCommand As New SqlCommand(strUpdateStatement, scConnection)

					'Add parameters:
					scCommand.Parameters.Add("@PriviledgeAdminID", SqlDbType.UniqueIdentifier).Value = guidPriviledgeAdminID
					' The SET values use the same binding as the inserts: for example,
					' decPrivilegeID with no value writes NULL to PrivilegeID, and
					' blnPriviledgeAdminEnable = False writes 0.
					If strPriviledgeAdminForm Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminForm", SqlDbType.NVarChar).Value = strPriviledgeAdminForm
					End If
					If strPriviledgeAdminMenu Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminMenu", SqlDbType.NVarChar).Value = strPriviledgeAdminMenu
					End If
					If strPriviledgeAdminObjects Is Nothing Then
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminObjects", SqlDbType.NVarChar).Value = strPriviledgeAdminObjects
					End If
					If Not decPrivilegeID.HasValue Then
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PrivilegeID", SqlDbType.Decimal).Value = decPrivilegeID
					End If
					If Not blnPriviledgeAdminEnable.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminEnable", SqlDbType.Bit).Value = blnPriviledgeAdminEnable
					End If
					If Not blnPriviledgeAdminVisible.HasValue Then
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PriviledgeAdminVisible", SqlDbType.Bit).Value = blnPriviledgeAdminVisible
					End If

					'Execute command:
					scCommand.ExecuteNonQuery()

				End Using

				'Close database connection:
				scConnection.Close()

			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException

			'Stfu Visual Studio.

			Throw

		Catch exError As Exception

			' Unlike the Insert overloads, this prefix names Update, so the message alone
			' identifies which method failed.
			Throw New ApplicationException("clsDbxPriviledgeAdmin.Update: Error updating record in table ""xPriviledgeAdmin"": " & exError.Message, exError)

		End Try

	End Sub

End Class
