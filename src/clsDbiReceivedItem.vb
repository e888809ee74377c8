Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiReceivedItem

#Region " Methods of Inserting Records In Table ""iReceivedItem"" "

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <returns>A Guid value.</returns>
	''' <remarks>This version of the method generates the primary key values internally.</remarks>
	Friend Overloads Shared Function Insert( _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean)) As Guid

		' All six Insert overloads use the same name, so the error message does not show which
		' overload failed.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		' The new key is generated before the connection opens, so the caller receives it only
		' when ExecuteNonQuery succeeds. On failure the exception takes the place of the return
		' value. If any step throws, the Using blocks still dispose the command and the
		' connection.
		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Define the return value.
			Insert = Guid.NewGuid

			' Create the connection object.
			Using scConnection As SqlConnection = New SqlConnection(gConnectionString)

				' Open the connection.
				scConnection.Open()

				' Create the command object.
				Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

					' Add the parameters.
					scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = Insert
					' A Nullable without a value is sent as DBNull.Value. A parameter whose Value
					' is Nothing is not sent at all, and the statement would then fail for the
					' missing parameter. The same pattern applies to every column below.
					If Not decPurchaseOrderItemID.HasValue Then
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
					End If
					If Not intReceivedQuantity.HasValue Then
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
					End If
					If Not dtReceivedDate.HasValue Then
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						' SqlDbType.DateTime holds a narrower range than DateTime, so a value such
						' as DateTime.MinValue fails and the error comes back wrapped. Stored
						' times are rounded to about 3 milliseconds, so a value read back may
						' differ slightly from the one written.
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
					End If
					If Not blnReceivedSentToMYOB.HasValue Then
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
					Else
						' Bit stores True as 1 and False as 0.
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
					End If
					If Not decInventoryID.HasValue Then
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
					End If
					If Not blnReceivedItemIsItem.HasValue Then
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
					End If

					' Execute the query.
					scCommand.ExecuteNonQuery()

				End Using

				' Close the connection.
				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' ThreadAbortException is rethrown unchanged so that the general handler below does
			' not wrap it as an ApplicationException.
			Throw

		Catch ex As Exception
			' The original exception is kept as InnerException, so SqlException details stay
			' reachable. The message is prefixed with the procedure name and table so whoever
			' catches it can see the source.
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Function


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="guidiReceivedItemID">A Guid value containing the "iReceivedItemID" column value.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <remarks>This version of the method uses the primary key values supplied as arguments.</remarks>
	Friend Overloads Shared Sub Insert( _
			ByVal guidiReceivedItemID As Guid, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean))

		' The key is taken from the caller and written as given. Nothing here checks it before the
		' insert.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Create the connection object.
			Using scConnection As SqlConnection = New SqlConnection(gConnectionString)

				' Open the connection.
				scConnection.Open()

				' Create the command object.
				Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

					' Add the parameters.
					scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
					If Not decPurchaseOrderItemID.HasValue Then
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
					End If
					If Not intReceivedQuantity.HasValue Then
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
					End If
					If Not dtReceivedDate.HasValue Then
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
					End If
					If Not blnReceivedSentToMYOB.HasValue Then
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
					End If
					If Not decInventoryID.HasValue Then
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
					End If
					If Not blnReceivedItemIsItem.HasValue Then
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
					End If

					' Execute the query.
					scCommand.ExecuteNonQuery()

				End Using

				' Close the connection.
				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Sub


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="scConnection">A SqlConnection object.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <returns>A Guid value.</returns>
	''' <remarks>This version of the method generates the primary key values internally.</remarks>
	Friend Overloads Shared Function Insert( _
			ByVal scConnection As SqlConnection, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean)) As Guid

		' The caller owns the connection. It must already be open, and it is neither opened nor
		' closed here. If a local transaction is pending on it, SqlClient refuses to run a command
		' with no transaction assigned, so the overload that takes a transaction must be used
		' instead.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Define the return value.
			Insert = Guid.NewGuid

			' Create the command object.
			Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

				' Add the parameters.
				scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = Insert
				If Not decPurchaseOrderItemID.HasValue Then
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
				End If
				If Not intReceivedQuantity.HasValue Then
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
				End If
				If Not dtReceivedDate.HasValue Then
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
				End If
				If Not blnReceivedSentToMYOB.HasValue Then
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
				End If
				If Not decInventoryID.HasValue Then
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
				End If
				If Not blnReceivedItemIsItem.HasValue Then
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
				End If

				' Execute the query.
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Function


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="scConnection">A SqlConnection object.</param>
	''' <param name="guidiReceivedItemID">A Guid value containing the "iReceivedItemID" column value.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <remarks>This version of the method uses the primary key values supplied as arguments.</remarks>
	Friend Overloads Shared Sub Insert( _
			ByVal scConnection As SqlConnection, _
			ByVal guidiReceivedItemID As Guid, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean))

		' As with the other connection overloads, the connection must be open and stays open
		' afterwards. The supplied key is written as given, with no check here.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Create the command object.
			Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

				' Add the parameters.
				scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
				If Not decPurchaseOrderItemID.HasValue Then
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
				End If
				If Not intReceivedQuantity.HasValue Then
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
				End If
				If Not dtReceivedDate.HasValue Then
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
				End If
				If Not blnReceivedSentToMYOB.HasValue Then
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
				End If
				If Not decInventoryID.HasValue Then
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
				End If
				If Not blnReceivedItemIsItem.HasValue Then
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
				End If

				' Execute the query.
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Sub


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="scConnection">A SqlConnection object.</param>
	''' <param name="stTransaction">A SqlTransaction object.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <returns>A Guid value.</returns>
	''' <remarks>This version of the method generates the primary key values internally.</remarks>
	Friend Overloads Shared Function Insert( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean)) As Guid

		' The transaction must belong to scConnection. Nothing is committed here. If the caller
		' rolls back, the row is gone even though the returned Guid was already handed out.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Define the return value.
			Insert = Guid.NewGuid

			' Create the command object.
			Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the parameters.
				scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = Insert
				If Not decPurchaseOrderItemID.HasValue Then
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
				End If
				If Not intReceivedQuantity.HasValue Then
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
				End If
				If Not dtReceivedDate.HasValue Then
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
				End If
				If Not blnReceivedSentToMYOB.HasValue Then
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
				End If
				If Not decInventoryID.HasValue Then
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
				End If
				If Not blnReceivedItemIsItem.HasValue Then
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
				End If

				' Execute the query.
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Function


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Inserts a record into the "iReceivedItem" table.
	''' </summary>
	''' <param name="scConnection">A SqlConnection object.</param>
	''' <param name="stTransaction">A SqlTransaction object.</param>
	''' <param name="guidiReceivedItemID">A Guid value containing the "iReceivedItemID" column value.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <remarks>This version of the method uses the primary key values supplied as arguments.</remarks>
	Friend Overloads Shared Sub Insert( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal guidiReceivedItemID As Guid, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean))

		' As with the overload above, the transaction must belong to scConnection and commit or
		' rollback is left to the caller. The supplied key is written as given, with no check
		' here.
		Dim strProcName As String = "clsDbiReceivedItem.Insert"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"INSERT INTO [iReceivedItem] ([iReceivedItemID], [PurchaseOrderItemID], [ReceivedQuantity], [ReceivedDate], [ReceivedSentToMYOB], [InventoryID], [ReceivedItemIsItem])" & _
					" VALUES (@iReceivedItemID, @PurchaseOrderItemID, @ReceivedQuantity, @ReceivedDate, @ReceivedSentToMYOB, @InventoryID, @ReceivedItemIsItem)"

			' Create the command object.
			Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the parameters.
				scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
				If Not decPurchaseOrderItemID.HasValue Then
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
				End If
				If Not intReceivedQuantity.HasValue Then
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
				End If
				If Not dtReceivedDate.HasValue Then
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
				End If
				If Not blnReceivedSentToMYOB.HasValue Then
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
				End If
				If Not decInventoryID.HasValue Then
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
				End If
				If Not blnReceivedItemIsItem.HasValue Then
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
				End If

				' Execute the query.
				scCommand.ExecuteNonQuery()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error inserting record to table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Sub

#End Region

#Region " Methods of Updating Records In Table ""iReceivedItem"" "

	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Updates a record in the "iReceivedItem" table.
	''' </summary>
	''' <param name="guidiReceivedItemID">A Guid value containing the primary key value.</param>
	''' <param name="decPurchaseOrderItemID">A Nullable(Of Decimal) value containing the "PurchaseOrderItemID" column value.</param>
	''' <param name="intReceivedQuantity">A Nullable(Of Integer) value containing the "ReceivedQuantity" column value.</param>
	''' <param name="dtReceivedDate">A Nullable(Of DateTime) value containing the "ReceivedDate" column value.</param>
	''' <param name="blnReceivedSentToMYOB">A Nullable(Of Boolean) value containing the "ReceivedSentToMYOB" column value.</param>
	''' <param name="decInventoryID">A Nullable(Of Decimal) value containing the "InventoryID" column value.</param>
	''' <param name="blnReceivedItemIsItem">A Nullable(Of Boolean) value containing the "ReceivedItemIsItem" column value.</param>
	''' <remarks>This version of the method uses the primary key value supplied as argument.</remarks>
	Friend Shared Sub Update( _
			ByVal guidiReceivedItemID As Guid, _
			ByVal decPurchaseOrderItemID As Nullable(Of Decimal), _
			ByVal intReceivedQuantity As Nullable(Of Integer), _
			ByVal dtReceivedDate As Nullable(Of DateTime), _
			ByVal blnReceivedSentToMYOB As Nullable(Of Boolean), _
			ByVal decInventoryID As Nullable(Of Decimal), _
			ByVal blnReceivedItemIsItem As Nullable(Of Boolean))

		' Every non-key column is overwritten, so an argument without a value sets that column to
		' NULL rather than leaving it unchanged. The count returned by ExecuteNonQuery is not
		' read, so a key that matches no row updates nothing and raises no error.
		Dim strProcName As String = "clsDbiReceivedItem.Update"

		Try

			' Define the SQL query.
			Dim strSQL As String = _
					"UPDATE [iReceivedItem]" & _
					" SET [PurchaseOrderItemID] = @PurchaseOrderItemID, [ReceivedQuantity] = @ReceivedQuantity, [ReceivedDate] = @ReceivedDate, [ReceivedSentToMYOB] = @ReceivedSentToMYOB, [InventoryID] = @InventoryID, [ReceivedItemIsItem] = @ReceivedItemIsItem" & _
					" WHERE [iReceivedItemID] = @iReceivedItemID"

			' Create the connection object.
			Using scConnection As SqlConnection = New SqlConnection(gConnectionString)

				' Open the connection.
				scConnection.Open()

				' Create the command object.
				Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

					' Add the parameters.
					scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
					If Not decPurchaseOrderItemID.HasValue Then
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@PurchaseOrderItemID", SqlDbType.Decimal).Value = decPurchaseOrderItemID
					End If
					If Not intReceivedQuantity.HasValue Then
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedQuantity", SqlDbType.Int).Value = intReceivedQuantity
					End If
					If Not dtReceivedDate.HasValue Then
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedDate", SqlDbType.DateTime).Value = dtReceivedDate
					End If
					If Not blnReceivedSentToMYOB.HasValue Then
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedSentToMYOB", SqlDbType.Bit).Value = blnReceivedSentToMYOB
					End If
					If Not decInventoryID.HasValue Then
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InventoryID", SqlDbType.Decimal).Value = decInventoryID
					End If
					If Not blnReceivedItemIsItem.HasValue Then
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ReceivedItemIsItem", SqlDbType.Bit).Value = blnReceivedItemIsItem
					End If

					' Execute the query.
					scCommand.ExecuteNonQuery()

				End Using

				' Close the connection.
				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			' Update failures carry "updating" in the message where inserts carry "inserting". The
			' exception type is the same, so only the message tells the two apart.
			Throw New ApplicationException(strProcName & ": Error updating record in table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Sub


	''' -----------------------------------------------------------------------------
	''' <summary>
	'''   Updates a record in the "iReceivedItem" table.
	''' </summary>
	''' <param name="guidiReceivedItemID">A Guid value containing the primary key value.</param>
	''' <param name="aspParams">An array of SqlParameter objects.</param>
	''' <remarks>This version of the method uses an array of SqlParameter as argument.</remarks>
	Friend Shared Sub Update( _
			ByVal guidiReceivedItemID As Guid, _
			ByVal ParamArray aspParams() As SqlParameter)

		' Only the columns named by the supplied parameters change. All other columns of the row
		' keep their values.
		Dim strProcName As String = "clsDbiReceivedItem.Update"

		Try

			' Define the SQL query.
			Dim listFields As List(Of String) = New List(Of String)
			For Each spParam As SqlParameter In aspParams
				' Each name must start with "@" because the text after it is used as the column
				' name. This exception is raised inside the Try, so callers receive it wrapped
				' again with the procedure name and table prefix.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' For a parameter named "@ReceivedQuantity" this adds "[ReceivedQuantity] =
				' @ReceivedQuantity", so the parameter name without "@" must match a column of the
				' table exactly. "@iReceivedItemID" should not be passed here, since that name is
				' added below for the WHERE clause.
				listFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next
			' With parameters "@ReceivedQuantity" and "@ReceivedDate" this gives "UPDATE
			' [iReceivedItem] SET [ReceivedQuantity] = @ReceivedQuantity, [ReceivedDate] =
			' @ReceivedDate WHERE [iReceivedItemID] = @iReceivedItemID". With no parameters the
			' SET list is empty, the server rejects the statement and the error comes back
			' wrapped.
			Dim strSQL As String = "UPDATE [iReceivedItem] SET " & String.Join(", ", listFields.ToArray) & " WHERE [iReceivedItemID] = @iReceivedItemID"

			' Create the connection object.
			Using scConnection As SqlConnection = New SqlConnection(gConnectionString)

				' Open the connection.
				scConnection.Open()

				' Create the command object.
				Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

					' Add the parameters.
					scCommand.Parameters.Add("@iReceivedItemID", SqlDbType.UniqueIdentifier).Value = guidiReceivedItemID
					' The caller's own parameter objects go into this command's collection, so
					' each must already carry its SqlDbType and value. A parameter held by another
					' command's collection cannot be passed here. Parameters are matched by name,
					' so their order relative to the key parameter does not matter.
					scCommand.Parameters.AddRange(aspParams)

					' Execute the query.
					scCommand.ExecuteNonQuery()

				End Using

				' Close the connection.
				scConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException(strProcName & ": Error updating record in table ""iReceivedItem"": " & ex.Message, ex)

		End Try

	End Sub

#End Region

End Class
