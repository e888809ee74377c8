' Inserts and updates rows of the iItemCertify table through shared methods that build SqlClient
' commands with named parameters. The six Insert overloads differ in two ways. One is whether they
' open their own connection from gConnectionString, run on a connection the caller opened, or run
' inside a transaction the caller supplies. The other is whether they generate the ItemCertifyID
' guid and return it, or take it from the caller. In every method a Nothing string or a Nullable
' with no value is sent as DBNull, so the column receives SQL NULL. The full Update overwrites all
' six data columns of one row, while the ParamArray Update builds its SET list from the names of
' the parameters it receives.
Option Explicit On
Option Strict On

' ********************************************************************************
' Class: clsDbiItemCertify
' Description:	Database functions for table iItemCertify
' Generated:	9/30/2014 12:19:28 PM
' ********************************************************************************

Partial Friend NotInheritable Class clsDbiItemCertify

#Region "Insert Functions"

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table. Generates a
	'				new guid to use as primary key and returns it to the caller.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Function Insert(ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String) As Guid
		Dim strSQL As String
		Dim guidNew As Guid

		Try
			' The same column list and parameter names appear in every Insert overload, so a
			' column change must be repeated in each. SqlClient binds parameters by name, so the
			' order of the Parameters.Add calls below does not have to match the VALUES list.
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"
			' The key is created on the client before any database work, so the caller learns it
			' without reading the row back. It is returned only if ExecuteNonQuery completes,
			' because any failure leaves through the Throw in the Catch.
			guidNew = Guid.NewGuid()

			' Each call opens a fresh connection from the shared gConnectionString, so this
			' overload cannot join a caller's transaction. Using disposes the connection even when
			' the insert throws.
			Using cnDb As New SqlClient.SqlConnection(gConnectionString)
				cnDb.Open()
				Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)
					'Add parameters and values
					cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidNew
					' A Date? with no value becomes DBNull and is written as SQL NULL. A date
					' outside the SQL DateTime range (years 1753 to 9999) fails at ExecuteNonQuery
					' and reaches the caller as the wrapping ApplicationException.
					If Not dtItemCertifyDate.HasValue Then
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
					End If
					' Only Nothing maps to NULL. An empty string is not Nothing, so it is stored
					' as an empty string; the same rule applies to every string column below.
					If strItemCertifyNote Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
					End If
					' The Decimal? is boxed to its underlying Decimal when it has a value; without
					' one the column gets NULL.
					If Not decContactID.HasValue Then
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					End If
					If strItemNo Is Nothing Then
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
					End If
					If strItemCertifySerial Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
					End If
					If strItemCertifyStatus Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
					End If
					' The affected-row count is discarded, so success is judged only by the
					' absence of an exception.
					cmdDb.ExecuteNonQuery()
				End Using
				' If an exception skips this explicit close, the dispose at End Using still closes
				' the connection.
				cnDb.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown unchanged rather than wrapped. This clause must
			' stay ahead of the general Exception clause, which would otherwise catch it first.
			Throw
		Catch ex As Exception
			' Any other failure, whether opening the connection, converting a value or a database
			' error, becomes an ApplicationException. Its message starts with the method and table
			' name, and the original exception is kept as InnerException for callers that need the
			' SqlException details.
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try

		' This is reached only when no exception occurred, so the caller receives the key of the
		' row just inserted.
		Return guidNew
	End Function

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table using the
	'				supplied primary key guid value.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Sub Insert(ByVal guidItemCertifyID As Guid, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String)
		Dim strSQL As String

		Try
			' The statement is identical to the generating overload; here the key value comes from
			' the caller instead of Guid.NewGuid.
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"

			Using cnDb As New SqlClient.SqlConnection(gConnectionString)
				cnDb.Open()
				' The caller's guid is written as given. If the database rejects it, for example
				' as a duplicate key, the error arrives wrapped in the ApplicationException below.
				Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)
					'Add parameters and values
					cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
					If Not dtItemCertifyDate.HasValue Then
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
					End If
					If strItemCertifyNote Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
					End If
					If Not decContactID.HasValue Then
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					End If
					If strItemNo Is Nothing Then
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
					End If
					If strItemCertifySerial Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
					End If
					If strItemCertifyStatus Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
					End If
					cmdDb.ExecuteNonQuery()
				End Using
				' The connection is closed here on success and by the dispose at End Using on
				' failure.
				cnDb.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try

	End Sub

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table, using the
	'				given connection object. Generates a new guid to use as primary key
	'				and returns it to the caller.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String) As Guid
		Dim strSQL As String
		Dim guidNew As Guid

		Try
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"
			' The key is generated before the command is built, as in the first overload, and
			' handed back only after a successful execute.
			guidNew = Guid.NewGuid()

			' This overload runs on the caller's connection, which must already be open. It
			' neither opens nor closes that connection, so the caller owns its lifetime and can
			' run several inserts over one connection. A closed connection makes ExecuteNonQuery
			' throw, and that error is wrapped below.
			Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add parameters and values
				cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidNew
				If Not dtItemCertifyDate.HasValue Then
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
				End If
				If strItemCertifyNote Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
				End If
				If Not decContactID.HasValue Then
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strItemNo Is Nothing Then
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
				End If
				If strItemCertifySerial Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
				End If
				If strItemCertifyStatus Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
				End If
				' If the caller has begun a transaction on this connection, SqlClient refuses to
				' run a command that does not carry that transaction. The insert then fails here,
				' and the transaction overloads must be used instead.
				cmdDb.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapping leaves the caller's connection as it was; nothing here closes it after a
			' failure.
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try

		Return guidNew
	End Function

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table, using the
	'				given connection object and the supplied primary key guid value.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemCertifyID As Guid, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String)
		Dim strSQL As String

		Try
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"

			' The caller supplies both the open connection and the key, so this method neither
			' manages the connection's lifetime nor generates a key.
			Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection)
				'Add parameters and values
				cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
				If Not dtItemCertifyDate.HasValue Then
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
				End If
				If strItemCertifyNote Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
				End If
				If Not decContactID.HasValue Then
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strItemNo Is Nothing Then
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
				End If
				If strItemCertifySerial Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
				End If
				If strItemCertifyStatus Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
				End If
				' The command is disposed at End Using, but the caller's connection stays open for
				' further work.
				cmdDb.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try
	End Sub

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table, using the
	'				given connection object, inside of the given database transaction.
	'				Generates a new guid to use as primary key and returns it to the
	'				caller.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String) As Guid
		Dim strSQL As String
		Dim guidNew As Guid

		Try
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"
			' The returned key only refers to a stored row if the caller later commits the
			' transaction. After a rollback it names no row.
			guidNew = Guid.NewGuid()

			' Passing the transaction binds the command to it, so the insert commits or rolls back
			' together with the caller's other work in that transaction. The transaction must
			' belong to scConnection. This method never commits, rolls back or closes anything.
			Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Add parameters and values
				cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidNew
				If Not dtItemCertifyDate.HasValue Then
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
				End If
				If strItemCertifyNote Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
				End If
				If Not decContactID.HasValue Then
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strItemNo Is Nothing Then
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
				End If
				If strItemCertifySerial Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
				End If
				If strItemCertifyStatus Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
				End If
				cmdDb.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Wrapping the error does not roll back the transaction. After catching the
			' ApplicationException, the caller decides whether to roll back or carry on.
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try

		Return guidNew
	End Function

	' *********************************************************************************
	' Sub:	Insert
	' Description:	Inserts given field values into the iItemCertify table, using the
	'				given connection object, inside of the given database transaction,
	'				and using the supplied primary key guid value.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Overloads Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidItemCertifyID As Guid, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String)
		Dim strSQL As String

		Try
			strSQL = "INSERT INTO [iItemCertify] ([ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], [ItemCertifyStatus]) VALUES (@ItemCertifyID, @ItemCertifyDate, @ItemCertifyNote, @ContactID, @ItemNo, @ItemCertifySerial, @ItemCertifyStatus)"

			' The caller supplies the connection, the transaction and the key. Nothing is
			' generated, opened, committed or closed here, so all of those stay the caller's
			' responsibility.
			Using cmdDb As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				'Add parameters and values
				cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
				If Not dtItemCertifyDate.HasValue Then
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
				End If
				If strItemCertifyNote Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
				End If
				If Not decContactID.HasValue Then
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strItemNo Is Nothing Then
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
				End If
				If strItemCertifySerial Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
				End If
				If strItemCertifyStatus Is Nothing Then
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
				End If
				cmdDb.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' As in the other transaction overload, a failure leaves the caller's transaction open
			' and undecided.
			Throw New ApplicationException("clsDbiItemCertify.Insert: Error inserting record to table ""iItemCertify"": " + ex.Message, ex)
		End Try

	End Sub

#End Region

#Region "Update Functions"

	' *********************************************************************************
	' Sub:	Update
	' Description:	Updates the row in the iItemCertify table with the given primary key
	'				using the supplied values.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Shared Sub Update(ByVal guidItemCertifyID As Guid, ByVal dtItemCertifyDate As Date?, ByVal strItemCertifyNote As String, ByVal decContactID As Decimal?, ByVal strItemNo As String, ByVal strItemCertifySerial As String, ByVal strItemCertifyStatus As String)
		Dim strSQL As String

		Try
			' Every data column is assigned, so a Nothing or valueless argument clears that column
			' to NULL rather than leaving it unchanged. To change only some columns, use the
			' ParamArray overload below.
			strSQL = "UPDATE [iItemCertify] SET [ItemCertifyDate] = @ItemCertifyDate, [ItemCertifyNote] = @ItemCertifyNote, [ContactID] = @ContactID, [ItemNo] = @ItemNo, [ItemCertifySerial] = @ItemCertifySerial, [ItemCertifyStatus] = @ItemCertifyStatus WHERE [ItemCertifyID] = @ItemCertifyID"

			' Like the first Insert overload, this opens and closes its own connection, so it
			' cannot take part in a caller's transaction.
			Using cnDb As New SqlClient.SqlConnection(gConnectionString)
				cnDb.Open()
				Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)
					'Add parameters and values
					cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
					' The NULL mapping matches the Insert overloads: a Date? with no value and a
					' Nothing string become DBNull, while an empty string is stored as an empty
					' string.
					If Not dtItemCertifyDate.HasValue Then
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyDate", SqlDbType.DateTime).Value = dtItemCertifyDate
					End If
					If strItemCertifyNote Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyNote", SqlDbType.NVarChar).Value = strItemCertifyNote
					End If
					If Not decContactID.HasValue Then
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					End If
					If strItemNo Is Nothing Then
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemNo", SqlDbType.NVarChar).Value = strItemNo
					End If
					If strItemCertifySerial Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifySerial", SqlDbType.NVarChar).Value = strItemCertifySerial
					End If
					If strItemCertifyStatus Is Nothing Then
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ItemCertifyStatus", SqlDbType.NVarChar).Value = strItemCertifyStatus
					End If
					' If no row has the given ItemCertifyID, the statement affects zero rows.
					' Because the count is discarded, the call still returns normally without an
					' error.
					cmdDb.ExecuteNonQuery()
				End Using
				cnDb.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The same wrapping rule as the inserts applies: ThreadAbortException passes through,
			' and every other failure becomes an ApplicationException holding the original as
			' InnerException.
			Throw New ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " + ex.Message, ex)
		End Try

	End Sub

	' *********************************************************************************
	' Sub:	Update
	' Description:	Updates the row in the iItemCertify table with the given primary key
	'				using the supplied values. Only the values inside the parameter list
	'				are updated. Values are not updated if the related parameters are
	'				missed.
	' Generated:	9/30/2014 12:19:28 PM
	' *********************************************************************************
	Friend Shared Sub Update(ByVal guidItemCertifyID As Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)
		Dim strSQL As String
		' This list collects one "[column] = @parameter" fragment for each supplied parameter, in
		' the order the caller passed them.
		Dim alFields As New Generic.List(Of String)

		Try
			For Each spCustom As SqlClient.SqlParameter In aspParams
				' Each parameter name doubles as the column name, so it must start with '@'. This
				' ApplicationException is raised inside the Try, so it reaches the caller wrapped
				' again by the Catch below, with this text inside the outer message.
				If Not spCustom.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spCustom.ParameterName)
				' For example, a parameter named "@ItemCertifyStatus" produces the fragment
				' "[ItemCertifyStatus] = @ItemCertifyStatus". The column name is the parameter
				' name with its leading '@' characters removed.
				alFields.Add("[" + spCustom.ParameterName.TrimStart("@"c) + "] = " + spCustom.ParameterName)
			Next
			' With the parameters @ItemNo and @ItemCertifyStatus, the result is "UPDATE
			' [iItemCertify] SET [ItemNo] = @ItemNo, [ItemCertifyStatus] = @ItemCertifyStatus
			' WHERE [ItemCertifyID] = @ItemCertifyID", and columns not named keep their values.
			' With no parameters the SET list is empty, the server rejects the statement, and the
			' error comes back wrapped.
			strSQL = "UPDATE [iItemCertify] SET " + String.Join(", ", alFields.ToArray()) + " WHERE [ItemCertifyID] = @ItemCertifyID"

			' The SQL text is fully built before any connection is opened, so a bad parameter name
			' fails without touching the database.
			Using cnDb As New SqlClient.SqlConnection(gConnectionString)
				cnDb.Open()
				Using cmdDb As New SqlClient.SqlCommand(strSQL, cnDb)
					' The method adds the key parameter itself, so callers pass only the data
					' columns they want to change.
					cmdDb.Parameters.Add("@ItemCertifyID", SqlDbType.UniqueIdentifier).Value = guidItemCertifyID
					' The caller's own SqlParameter objects are added to this command, so their
					' SqlDbType and Value are sent exactly as the caller built them. No
					' Nothing-to-DBNull conversion happens here, so a caller who wants NULL must
					' set DBNull.Value.
					cmdDb.Parameters.AddRange(aspParams)
					' As in the full Update, a key that matches no row affects zero rows and
					' raises no error.
					cmdDb.ExecuteNonQuery()
				End Using
				cnDb.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Both failure paths arrive here: a database failure and the missing '@' check above.
			' Both are wrapped with the Update prefix in the message.
			Throw New ApplicationException("clsDbiItemCertify.Update: Error updating record in table ""iItemCertify"": " + ex.Message, ex)
		End Try

	End Sub

#End Region

End Class
