' Writes rows to the iRecertification table through parameterized SQL Server commands, using six
' Insert overloads and one Update. The Insert overloads differ in two ways. The first is whether
' the caller supplies the row key or the method makes one with Guid.NewGuid and returns it. The
' second is whether the method opens and closes its own connection from
' ApplicationVariables.gConnectionString, runs on the caller's open connection, or runs on that
' connection inside the caller's SqlTransaction. Every method binds the same twelve data values
' plus the key, sends a JobID without a value as DBNull, and wraps each failure other than a
' thread abort in an ApplicationException. The overloads that take a connection never open, close,
' commit or roll back anything, so connection lifetime and transaction outcome stay with the
' caller.
Option Strict On
Option Explicit On

Partial Friend NotInheritable Class clsDbiRecertification

	'''<summary>
	''' Insert data into table iRecertification
	'''</summary>
	Friend Shared Function Insert(ByVal dtRecertificationDate As System.DateTime, _
                                  ByVal decJobID As System.Nullable(Of Decimal), _
                                  ByVal strRecertificationSerialNumber As String, _
                                  ByVal decContactID As Decimal, _
                                  ByVal strRecertificationBuildingName As String, _
                                  ByVal guidRecertificationConnectionToStructureID As Guid, _
                                  ByVal guidRecertificationConditionID As Guid, _
                                  ByVal guidRecertificationLayoutQualityID As Guid, _
                                  ByVal guidRecertificationSignageID As Guid, _
                                  ByVal decRecertificationLatitude As Decimal, _
                                  ByVal decRecertificationLongitutde As Decimal, _
                                  ByVal strRecertificationNote As String _
                                 ) As Guid

		' The column list and the VALUES list must keep the same order, because SQL Server pairs
		' them by position. The @ names must match the names given to Parameters.Add below. A
		' column change has to be made in each of the seven SQL constants in this class.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		' Declared outside the Try so that the Return after End Try can read it. Every failure
		' leaves by a Throw, so a value is only returned after the row was written.
		Dim guidRecertificationID As Guid
		Try
			' The key is made on the client, so the caller gets it without reading the row back.
			' If the insert then fails, this value is dropped.
			guidRecertificationID = System.Guid.NewGuid

			' This overload builds its own connection for each call, so it never runs inside a
			' caller's transaction. With ADO.NET pooling, which is on by default, the repeated
			' open normally reuses a pooled physical connection.
			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				' No transaction is attached, so under SQL Server's autocommit mode this single
				' INSERT commits on its own as soon as it succeeds.
				Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection)
					' Parameters are matched by name, so the order of these Add calls does not
					' need to follow the column order in the SQL text.
					scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
					' SqlDbType.DateTime is SQL Server's older datetime type, which has a narrower
					' range than System.DateTime and rounds fractions of a second. A value outside
					' that range fails when the command executes and reaches the caller wrapped.
					scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
					' JobID is the only nullable input. For example, decJobID = Nothing gives the
					' parameter DBNull and stores NULL, while decJobID = 42 boxes to the Decimal
					' 42 and stores 42.
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					' Only JobID gets the DBNull mapping; the strings are passed as given.
					' NVarChar with no size lets SqlClient size each parameter from the actual
					' value.
					scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
					' ContactID is a plain Decimal, unlike JobID, so a value is always sent and
					' this column is never set to NULL by this method.
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
					' The four lookup guids go in as UniqueIdentifier values without any check
					' here. Any reference rule on them is enforced by the database, and a
					' violation comes back as a wrapped exception.
					scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
					scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
					scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
					scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					' No precision or scale is set on the coordinate parameters, so SqlClient
					' infers them from each value. The column definitions decide how the stored
					' value is rounded.
					scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
					scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
					scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
					' The affected-row count is discarded. A constraint or conversion error from
					' the server arrives as a SqlException and is wrapped by the general catch
					' below.
					scCommand.ExecuteNonQuery()
				End Using
				' This explicit Close comes before End Using. The Using block also closes the
				' connection through Dispose, including when an exception skips this line.
				scConnection.Close()
			End Using
		Catch e As Threading.ThreadAbortException
			' A plain Throw rethrows the abort with its original type and stack, so a thread being
			' aborted is not reported as an insert error. This catch must stay above the general
			' Exception catch, because VB takes the first matching Catch.
			Throw

		Catch e As Exception
			' Every other failure, from opening the connection to executing the command, becomes
			' an ApplicationException. Its message names the method and table, and its
			' InnerException holds the original. Callers that catch SqlException directly will not
			' see these failures.
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
		' This line is reached only after ExecuteNonQuery returned without error, so the key
		' returned here belongs to a committed row.
		Return guidRecertificationID
	End Function

	''' <summary>
	''' Does the same as the first overload, except that the caller supplies the row key, so nothing
	''' is generated or returned. If RecertificationID is a key or unique column, a key that already
	''' exists is rejected by the server and wrapped like any other error.
	''' </summary>
	Friend Shared Sub Insert(ByVal guidRecertificationID As Guid, _
							 ByVal dtRecertificationDate As System.DateTime, _
							 ByVal decJobID As System.Nullable(Of Decimal), _
							 ByVal strRecertificationSerialNumber As String, _
							 ByVal decContactID As Decimal, _
							 ByVal strRecertificationBuildingName As String, _
							 ByVal guidRecertificationConnectionToStructureID As Guid, _
							 ByVal guidRecertificationConditionID As Guid, _
							 ByVal guidRecertificationLayoutQualityID As Guid, _
							 ByVal guidRecertificationSignageID As Guid, _
							 ByVal decRecertificationLatitude As Decimal, _
							 ByVal decRecertificationLongitutde As Decimal, _
							 ByVal strRecertificationNote As String _
							)

		' This text is the same as the statement in the first Insert overload; keep the two in
		' step when columns change.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		' This overload has no local key, so the Try covers only the connection and the command.
		' Its error text is the same as the generating overload's, so the message alone does not
		' show which Insert failed.
		Try
			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection)
					' The caller's guid is bound unchanged, so the caller knows the row key before
					' the call is made.
					scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
					scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
					' The same rule as in every overload applies: no value means JobID is stored
					' as NULL.
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
					scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
					scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
					scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
					scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
					scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
					scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
					' The row count is ignored here as well; success is simply the absence of an
					' exception.
					scCommand.ExecuteNonQuery()
				End Using
				' Close and the following End Using release this method's own connection; nothing
				' is left open for the caller.
				scConnection.Close()
			End Using
		Catch e As Threading.ThreadAbortException
			Throw

		Catch e As Exception
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
	End Sub

	'''<summary>
	''' Insert data into table iRecertification
	'''</summary>
	Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
						 ByVal dtRecertificationDate As System.DateTime, _
						 ByVal decJobID As System.Nullable(Of Decimal), _
						 ByVal strRecertificationSerialNumber As String, _
						 ByVal decContactID As Decimal, _
						 ByVal strRecertificationBuildingName As String, _
						 ByVal guidRecertificationConnectionToStructureID As Guid, _
						 ByVal guidRecertificationConditionID As Guid, _
						 ByVal guidRecertificationLayoutQualityID As Guid, _
						 ByVal guidRecertificationSignageID As Guid, _
						 ByVal decRecertificationLatitude As Decimal, _
						 ByVal decRecertificationLongitutde As Decimal, _
						 ByVal strRecertificationNote As String _
						) As Guid

		' In this overload the caller owns scConnection. It must already be open, because no Open
		' call happens here, and it stays open after the method returns.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		' The key lives outside the Try so the Return can reach it, the same as in the
		' self-connecting overload.
		Dim guidRecertificationID As Guid
		Try
			' The key is made inside the Try. A failure throws before the Return, so a key for a
			' row that was not written never leaves this method.
			guidRecertificationID = System.Guid.NewGuid
			' The command runs on the caller's connection with no transaction. If that connection
			' has a pending local transaction, SqlClient rejects a command whose Transaction is
			' not set, so the transaction overloads must be used in that case.
			Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection)
				scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				' A closed or broken caller connection makes this call throw, and the caller
				' receives that as the wrapped ApplicationException.
				scCommand.ExecuteNonQuery()
			End Using
		Catch e As Threading.ThreadAbortException
			Throw

		Catch e As Exception
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
		' On success the caller's connection is still open and can run further commands.
		Return guidRecertificationID
	End Function

	''' <summary>
	''' The caller supplies both the open connection and the row key. This overload does the least
	''' work, since nothing is opened, closed, generated or returned.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
							 ByVal guidRecertificationID As Guid, _
							 ByVal dtRecertificationDate As System.DateTime, _
							 ByVal decJobID As System.Nullable(Of Decimal), _
							 ByVal strRecertificationSerialNumber As String, _
							 ByVal decContactID As Decimal, _
							 ByVal strRecertificationBuildingName As String, _
							 ByVal guidRecertificationConnectionToStructureID As Guid, _
							 ByVal guidRecertificationConditionID As Guid, _
							 ByVal guidRecertificationLayoutQualityID As Guid, _
							 ByVal guidRecertificationSignageID As Guid, _
							 ByVal decRecertificationLatitude As Decimal, _
							 ByVal decRecertificationLongitutde As Decimal, _
							 ByVal strRecertificationNote As String _
							)

		' The statement is shared unchanged with the other overloads; only the source of the
		' connection and the key differs.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		Try
			' Only the command is disposed at End Using; scConnection is not in a Using block
			' here, so it stays open for the caller.
			Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection)
				scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				' A duplicate key or a closed connection ends here with an exception, which is
				' wrapped below without touching the connection's state.
				scCommand.ExecuteNonQuery()
			End Using
		Catch e As Threading.ThreadAbortException
			Throw

		Catch e As Exception
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
	End Sub

	'''<summary>
	''' Insert data into table iRecertification
	'''</summary>
	Friend Shared Function Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
								 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
								 ByVal dtRecertificationDate As System.DateTime, _
								 ByVal decJobID As System.Nullable(Of Decimal), _
								 ByVal strRecertificationSerialNumber As String, _
								 ByVal decContactID As Decimal, _
								 ByVal strRecertificationBuildingName As String, _
								 ByVal guidRecertificationConnectionToStructureID As Guid, _
								 ByVal guidRecertificationConditionID As Guid, _
								 ByVal guidRecertificationLayoutQualityID As Guid, _
								 ByVal guidRecertificationSignageID As Guid, _
								 ByVal decRecertificationLatitude As Decimal, _
								 ByVal decRecertificationLongitutde As Decimal, _
								 ByVal strRecertificationNote As String _
								) As Guid

		' This is the transactional form that makes the key itself. Both the connection and the
		' transaction come from the caller.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		Dim guidRecertificationID As Guid
		Try
			' The key is returned once the INSERT succeeds, even though the row is not yet
			' committed. After a rollback, this key refers to no row.
			guidRecertificationID = System.Guid.NewGuid
			' Passing stTransaction enlists the INSERT in the caller's transaction, so the row
			' becomes permanent only when the caller commits. stTransaction must belong to
			' scConnection, because SqlClient rejects a transaction from another connection.
			Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection, stTransaction)
				scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				' Any server error here happens inside the caller's transaction. Whether that
				' transaction can still be committed is left to the caller to decide.
				scCommand.ExecuteNonQuery()
			End Using
		Catch e As Threading.ThreadAbortException
			Throw

		Catch e As Exception
			' The failure is wrapped, but no rollback is done here. Choosing between commit and
			' rollback stays with whoever created stTransaction.
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
		Return guidRecertificationID
	End Function

	''' <summary>
	''' This transactional form takes the key from the caller, so several rows can be written in one
	''' transaction with keys chosen in advance.
	''' </summary>
	Friend Shared Sub Insert(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
						 ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
							 ByVal guidRecertificationID As Guid, _
							ByVal dtRecertificationDate As System.DateTime, _
							ByVal decJobID As System.Nullable(Of Decimal), _
							ByVal strRecertificationSerialNumber As String, _
							ByVal decContactID As Decimal, _
							ByVal strRecertificationBuildingName As String, _
							ByVal guidRecertificationConnectionToStructureID As Guid, _
							ByVal guidRecertificationConditionID As Guid, _
							ByVal guidRecertificationLayoutQualityID As Guid, _
							ByVal guidRecertificationSignageID As Guid, _
							ByVal decRecertificationLatitude As Decimal, _
							ByVal decRecertificationLongitutde As Decimal, _
							ByVal strRecertificationNote As String _
						   )

		' The statement is the same as in every Insert overload above.
		Const cstrSqlInsert As String = "INSERT INTO [iRecertification] (" & _
										"[RecertificationID], " & _
										"[RecertificationDate], " & _
										"[JobID], " & _
										"[RecertificationSerialNumber], " & _
										"[ContactID], " & _
										"[RecertificationBuildingName], " & _
										"[RecertificationConnectionToStructureID], " & _
										"[RecertificationConditionID], " & _
										"[RecertificationLayoutQualityID], " & _
										"[RecertificationSignageID], " & _
										"[RecertificationLatitude], " & _
										"[RecertificationLongitutde], " & _
										"[RecertificationNote]) " & _
									"VALUES (" & _
										"@RecertificationID, " & _
										"@RecertificationDate, " & _
										"@JobID, " & _
										"@RecertificationSerialNumber, " & _
										"@ContactID, " & _
										"@RecertificationBuildingName, " & _
										"@RecertificationConnectionToStructureID, " & _
										"@RecertificationConditionID, " & _
										"@RecertificationLayoutQualityID, " & _
										"@RecertificationSignageID, " & _
										"@RecertificationLatitude, " & _
										"@RecertificationLongitutde, " & _
										"@RecertificationNote)"

		Try
			' The enlistment works the same as in the generating transactional overload: the row
			' is written only if the caller later commits stTransaction.
			Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlInsert, scConnection, stTransaction)
				scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
				scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
				scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
				scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
				scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
				scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
				scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
				scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
				scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
				scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
				' As in the other overloads, a failure is wrapped and the transaction is left for
				' the caller to finish.
				scCommand.ExecuteNonQuery()
			End Using
		Catch e As Threading.ThreadAbortException
			Throw

		Catch e As Exception
			Throw New ApplicationException( _
					"clsDbiRecertification.Insert: Error inserting record to table ""iRecertification"": " & e.Message, e)
		End Try
	End Sub

	''' <summary>
	''' Overwrites every data column of the row whose RecertificationID matches, so callers must
	''' pass the full current values, not only the changed ones. A JobID of Nothing clears that
	''' column to NULL.
	''' </summary>
	Friend Shared Sub Update(ByVal guidRecertificationID As Guid, _
							 ByVal dtRecertificationDate As System.DateTime, _
							 ByVal decJobID As System.Nullable(Of Decimal), _
							 ByVal strRecertificationSerialNumber As String, _
							 ByVal decContactID As Decimal, _
							 ByVal strRecertificationBuildingName As String, _
							 ByVal guidRecertificationConnectionToStructureID As Guid, _
							 ByVal guidRecertificationConditionID As Guid, _
							 ByVal guidRecertificationLayoutQualityID As Guid, _
							 ByVal guidRecertificationSignageID As Guid, _
							 ByVal decRecertificationLatitude As Decimal, _
							 ByVal decRecertificationLongitutde As Decimal, _
							 ByVal strRecertificationNote As String _
							)

		' RecertificationID appears only in the WHERE clause, so the key itself never changes.
		' Unlike the INSERT, each SET item pairs a column with a parameter by name, so the order
		' of the list does not matter.
		Const cstrSqlUpdate As String = "UPDATE [iRecertification] SET " & _
											"[RecertificationDate] = @RecertificationDate, " & _
											"[JobID] = @JobID, " & _
											"[RecertificationSerialNumber] = @RecertificationSerialNumber, " & _
											"[ContactID] = @ContactID, " & _
											"[RecertificationBuildingName] = @RecertificationBuildingName, " & _
											"[RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID, " & _
											"[RecertificationConditionID] = @RecertificationConditionID, " & _
											"[RecertificationLayoutQualityID] = @RecertificationLayoutQualityID, " & _
											"[RecertificationSignageID] = @RecertificationSignageID, " & _
											"[RecertificationLatitude] = @RecertificationLatitude, " & _
											"[RecertificationLongitutde] = @RecertificationLongitutde, " & _
											"[RecertificationNote] = @RecertificationNote " & _
										"WHERE [RecertificationID] = @RecertificationID"

		Try
			' Like the first two Insert overloads, this opens, uses and closes its own connection,
			' and the UPDATE commits by itself under autocommit.
			Using scConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New System.Data.SqlClient.SqlCommand(cstrSqlUpdate, scConnection)
					scCommand.Parameters.Add("@RecertificationID", SqlDbType.UniqueIdentifier).Value = guidRecertificationID
					scCommand.Parameters.Add("@RecertificationDate", SqlDbType.DateTime).Value = dtRecertificationDate
					' JobID uses the same Nothing-to-DBNull rule as Insert, so an update can
					' remove an existing JobID.
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = System.DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					scCommand.Parameters.Add("@RecertificationSerialNumber", SqlDbType.NVarChar).Value = strRecertificationSerialNumber
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					scCommand.Parameters.Add("@RecertificationBuildingName", SqlDbType.NVarChar).Value = strRecertificationBuildingName
					scCommand.Parameters.Add("@RecertificationConnectionToStructureID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConnectionToStructureID
					scCommand.Parameters.Add("@RecertificationConditionID", SqlDbType.UniqueIdentifier).Value = guidRecertificationConditionID
					scCommand.Parameters.Add("@RecertificationLayoutQualityID", SqlDbType.UniqueIdentifier).Value = guidRecertificationLayoutQualityID
					scCommand.Parameters.Add("@RecertificationSignageID", SqlDbType.UniqueIdentifier).Value = guidRecertificationSignageID
					scCommand.Parameters.Add("@RecertificationLatitude", SqlDbType.Decimal).Value = decRecertificationLatitude
					scCommand.Parameters.Add("@RecertificationLongitutde", SqlDbType.Decimal).Value = decRecertificationLongitutde
					scCommand.Parameters.Add("@RecertificationNote", SqlDbType.NVarChar).Value = strRecertificationNote
					' The returned row count is discarded. A key that matches no row updates
					' nothing and raises no error, so the method returns normally.
					scCommand.ExecuteNonQuery()
				End Using
				scConnection.Close()
			End Using
		Catch e As Threading.ThreadAbortException
			' The abort passes through unwrapped here, for the same reason as in Insert.
			Throw

		Catch e As Exception
			' This uses the same wrapping as Insert, but the message names Update, so the method
			' that failed can be read from the exception text.
			Throw New ApplicationException( _
					"clsDbiRecertification.Update: Error updating record in table ""iRecertification"": " & e.Message, e)
		End Try
	End Sub


End Class
