Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiInventoryItemTracking

#Region " Database Insert Methods "

#Region " Insert "

	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
	''' <returns>The primary key value of the newly inserted record.</returns>
	Friend Overloads Shared Function Insert(ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer) As Long

		' Construct the SQL statement to execute as a string.
		Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' Each call opens and disposes its own connection. The insert is therefore never part of
		' any transaction the caller holds on another connection.
		Try

			' Establish a connection to the database.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' Open the database connection.
				scConnection.Open()

				' Execute the SQL to do the insert.
				Using scCommand As New SqlCommand(cstrSqlInsert, scConnection)
					scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
					If strSerialNumber Is Nothing Then
						' A parameter whose Value is Nothing is treated by SqlClient as not
						' supplied, and the statement fails. DBNull.Value is what sends SQL NULL.
						' The same rule applies to every nullable argument below.
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
					End If
					If lngPalletID Is Nothing Then
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						' Only reached when the Long? has a value, so the boxed value is a plain
						' Long, never an empty nullable.
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
					End If
					If lngLotID Is Nothing Then
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
					End If
					scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
					If strDateCode Is Nothing Then
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
					End If
					scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
					scCommand.ExecuteNonQuery()
				End Using

				' Get the ID of the newly inserted record.
				Dim lngReturnValue As Long


				' @@Identity is tracked per connection, so it has to be read on the same
				' connection that ran the insert. A fresh connection would not see the new key. It
				' comes back as a numeric Decimal, which CType converts to Long. If the insert
				' generated no identity value, the result is DBNull, the cast throws, and the
				' error is reported as an ApplicationException.
				Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
					' The Decimal-to-Long conversion would throw only if a key ever exceeded the
					' Long range, which the BigInt key column cannot hold.
					lngReturnValue = CType(scCommand.ExecuteScalar(), Long)
				End Using

				' Close the database connection.
				scConnection.Close()


				' Return the primary key of the newly inserted record.
				Return lngReturnValue
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown as is, so a thread abort is not disguised as a
			' database error by the general handler below.
			Throw
		Catch ex As Exception
			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Function


	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
	Friend Overloads Shared Sub Insert(ByVal lngInventoryItemTrackingID As Long, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer)

		' Construct the SQL statement to execute as a string.
        Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryItemTrackingID, @InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' This overload writes the caller's own key value instead of reading one back, so it
		' returns nothing.
		Try

			' Establish a connection to the database.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' Open the database connection.
				scConnection.Open()

				' Execute the SQL to do the insert.
				Using scCommand As New SqlCommand(cstrSqlInsert, scConnection)
					' The explicit key is bound like any other BigInt value. A duplicate key makes
					' the server reject the insert, and that error is surfaced as an
					' ApplicationException.
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
					If strSerialNumber Is Nothing Then
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
					End If
					If lngPalletID Is Nothing Then
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
					End If
					If lngLotID Is Nothing Then
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
					End If
					scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
					If strDateCode Is Nothing Then
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
					End If
					scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
					scCommand.ExecuteNonQuery()
				End Using


				' Close the database connection.
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Rethrown unchanged for the same reason, so only real failures are wrapped as
			' ApplicationException.
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub


	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
	''' <returns>The primary key value of the newly inserted record.</returns>
	Friend Overloads Shared Function Insert(ByVal scConnection As SqlConnection, _
	 ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer) As Long

		' Construct the SQL statement to execute as a string.
		Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' The caller's connection must already be open. It is not opened or closed here and is
		' left open on return, so the caller decides its lifetime.
		Try

			' Execute the SQL to do the insert.
			Using scCommand As New SqlCommand(cstrSqlInsert, scConnection)
				scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
				If strSerialNumber Is Nothing Then
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
				End If
				If lngPalletID Is Nothing Then
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
				End If
				If lngLotID Is Nothing Then
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
				End If
				scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
				If strDateCode Is Nothing Then
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
				End If
				scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
				scCommand.ExecuteNonQuery()
			End Using

			' Get the ID of the newly inserted record.
			Dim lngReturnValue As Long


			Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
				lngReturnValue = CType(scCommand.ExecuteScalar(), Long)
			End Using

			' Return the primary key of the newly inserted record.
			Return lngReturnValue

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
    Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, _
     ByVal lngInventoryItemTrackingID As Long, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer)

		' Construct the SQL statement to execute as a string.
		Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryItemTrackingID, @InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' The caller's connection must already be open and stays open. No key is returned because
		' the caller supplies it.
		Try

			' Execute the SQL to do the insert.
			Using scCommand As New SqlCommand(cstrSqlInsert, scConnection)
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
				If strSerialNumber Is Nothing Then
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
				End If
				If lngPalletID Is Nothing Then
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
				End If
				If lngLotID Is Nothing Then
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
				End If
				scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
				If strDateCode Is Nothing Then
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
				End If
				scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
	''' <returns>The primary key value of the newly inserted record.</returns>
    Friend Overloads Shared Function Insert(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer) As Long

		' Construct the SQL statement to execute as a string.
		Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' The caller owns the connection and the transaction. The connection must already be open.
		' This method neither commits nor rolls back, even when it throws, so the caller decides
		' what happens to the half-done work.
		Try

			' Execute the SQL to do the insert.
			Using scCommand As New SqlCommand(cstrSqlInsert, scConnection, stTransaction)
				scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
				If strSerialNumber Is Nothing Then
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
				End If
				If lngPalletID Is Nothing Then
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
				End If
				If lngLotID Is Nothing Then
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
				End If
				scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
				If strDateCode Is Nothing Then
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
				End If
				scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
				scCommand.ExecuteNonQuery()
			End Using

			' Get the ID of the newly inserted record.
			Dim lngReturnValue As Long


            ' The identity query is also enlisted in the caller's transaction. SqlClient refuses a
            ' command on a connection with a pending local transaction unless the command carries
            ' that transaction. Both commands also need the same session for @@Identity to see the
            ' insert.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
				lngReturnValue = CType(scCommand.ExecuteScalar(), Long)
			End Using

			' Return the primary key of the newly inserted record.
			Return lngReturnValue

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Function

	''' <summary>
	''' Insert a new record into the "iInventoryItemTracking" table.
	''' </summary>
	Friend Overloads Shared Sub Insert(ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, ByVal lngInventoryItemTrackingID As Long, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer)

		' Construct the SQL statement to execute as a string.
		Const cstrSqlInsert As String = "INSERT INTO [iInventoryItemTracking] ([InventoryItemTrackingID], [InventoryID], [SerialNumber], [PalletID], [LotID], [Quantity], [DateCode], [CheckOutQuantity]) VALUES (@InventoryItemTrackingID, @InventoryID, @SerialNumber, @PalletID, @LotID, @Quantity, @DateCode, @CheckOutQuantity)"

		' The caller supplies the key, so nothing is read back. The caller's open connection and
		' transaction are used as given, and commit or rollback stays with the caller.
		Try

			' Execute the SQL to do the insert.
			Using scCommand As New SqlCommand(cstrSqlInsert, scConnection, stTransaction)
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
				If strSerialNumber Is Nothing Then
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
				End If
				If lngPalletID Is Nothing Then
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
				End If
				If lngLotID Is Nothing Then
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
				End If
				scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
				If strDateCode Is Nothing Then
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
				End If
				scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
				scCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Insert: " & _
			 "Error inserting record to table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub

#End Region

#End Region

#Region " Database Update Methods "

#Region " Update "

	''' <summary>
	''' Update an existing record in the "iInventoryItemTracking" table.
	''' </summary>
	Friend Shared Sub Update(ByVal lngInventoryItemTrackingID As Long, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer)

		' Construct the SQL statement to execute as a string.
        Const cstrSqlUpdate As String = "UPDATE [iInventoryItemTracking] SET [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [Quantity] = @Quantity, [DateCode] = @DateCode, [CheckOutQuantity] = @CheckOutQuantity WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

		' Each call uses its own short-lived connection, so this update commits on its own and
		' cannot be rolled back with other work the caller does.
		Try

			' Establish a connection to the database.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' Open the database connection.
				scConnection.Open()

				' Execute the SQL to do the update.
				Using scCommand As New SqlCommand(cstrSqlUpdate, scConnection)
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
					If strSerialNumber Is Nothing Then
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
					End If
					If lngPalletID Is Nothing Then
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
					End If
					If lngLotID Is Nothing Then
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
					End If
					scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
					If strDateCode Is Nothing Then
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
					End If
					scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
					' The affected row count is not checked. An ID that matches no row updates
					' nothing and raises no error. Every column is overwritten, and a Nothing
					' argument stores NULL.
					scCommand.ExecuteNonQuery()
				End Using


				' Close the database connection.
				scConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Passed through unwrapped. All other failures, including a failed connection open,
			' are wrapped with the method and table name, and the original exception is kept as
			' InnerException.
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Update: " & _
			 "Error updating record in table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub


	''' <summary>
	''' Update an existing record in the "iInventoryItemTracking" table.
	''' </summary>
	Friend Shared Sub Update(ByVal lngInventoryItemTrackingID As Long, ByVal ParamArray aspParams As SqlParameter())

		Dim lstParts As New List(Of String)
		Dim strSQL As String

		' With no parameters the SET list is empty and the statement is invalid, so the server
		' error surfaces as an ApplicationException. Only the named columns are changed; all
		' others keep their values.
		Try

			' Generate the parameterised SQL to update the record.
			For Each spParam As SqlParameter In aspParams
				' Each parameter name doubles as the column name, so a missing '@' would produce a
				' wrong column reference. The name is rejected before any SQL is built.
				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Every leading '@' is stripped to form the column name, e.g. "@Quantity" gives
				' "[Quantity] = @Quantity". The parameter name must therefore match the column
				' name exactly.
				lstParts.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' Use the list of strings to generate the SQL to update the record.
			strSQL = "UPDATE [iInventoryItemTracking] SET " & String.Join(", ", lstParts.ToArray) & " WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"


			' Establish a connection to the database.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' Open the database connection.
				scConnection.Open()

				' Execute the SQL to do the update.
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' The key parameter is added here rather than taken from aspParams, so the
					' WHERE clause never depends on what the caller passed.
					scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
					' A SqlParameter can belong to only one command's collection at a time.
					' Disposing the command does not release it, so callers must pass new
					' SqlParameter objects on each call.
					scCommand.Parameters.AddRange(aspParams)
					scCommand.ExecuteNonQuery()
				End Using


				' Close the database connection.
				scConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Passed through unwrapped. A missing '@' is thrown inside the Try, so it reaches
			' callers wrapped a second time with the Update prefix.
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Update: " & _
			 "Error updating record in table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub

	''' <summary>
	''' Update an existing record in the "iInventoryItemTracking" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal lngInventoryItemTrackingID As Long, ByVal lngInventoryID As Long, ByVal strSerialNumber As String, ByVal lngPalletID As Long?, ByVal lngLotID As Long?, ByVal intQuantity As Integer, ByVal strDateCode As String, ByVal intCheckOutQuantity As Integer)

		' Construct the SQL statement to execute as a string.
		Const cstrSqlUpdate As String = "UPDATE [iInventoryItemTracking] SET [InventoryID] = @InventoryID, [SerialNumber] = @SerialNumber, [PalletID] = @PalletID, [LotID] = @LotID, [Quantity] = @Quantity, [DateCode] = @DateCode, [CheckOutQuantity] = @CheckOutQuantity WHERE [InventoryItemTrackingID] = @InventoryItemTrackingID"

		' This command carries no transaction. If the caller's connection has a pending local
		' transaction, SqlClient throws InvalidOperationException; use a transaction-aware
		' overload in that case. The connection must already be open and is left open.
		Try

			' Execute the SQL to do the update.
			Using scCommand As New SqlCommand(cstrSqlUpdate, scConnection)
				scCommand.Parameters.Add("@InventoryItemTrackingID", SqlDbType.BigInt).Value = lngInventoryItemTrackingID
				scCommand.Parameters.Add("@InventoryID", SqlDbType.BigInt).Value = lngInventoryID
				If strSerialNumber Is Nothing Then
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@SerialNumber", SqlDbType.NVarChar).Value = strSerialNumber
				End If
				If lngPalletID Is Nothing Then
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PalletID", SqlDbType.BigInt).Value = lngPalletID
				End If
				If lngLotID Is Nothing Then
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@LotID", SqlDbType.BigInt).Value = lngLotID
				End If
				scCommand.Parameters.Add("@Quantity", SqlDbType.Int).Value = intQuantity
				If strDateCode Is Nothing Then
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@DateCode", SqlDbType.NVarChar).Value = strDateCode
				End If
				scCommand.Parameters.Add("@CheckOutQuantity", SqlDbType.Int).Value = intCheckOutQuantity
				scCommand.ExecuteNonQuery()
			End Using


		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception

			' Throw an ApplicationException containing the error.
			Throw New ApplicationException("clsDbiInventoryItemTracking.Update: " & _
			 "Error updating record in table """ & _
			 "iInventoryItemTracking" & """: " & ex.Message, ex)

		End Try

	End Sub

#End Region

#End Region

End Class
