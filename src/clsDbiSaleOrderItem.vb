' Shared routines write and read rows of the iSaleOrderItem table through SqlClient. Insert either
' lets the server assign the key and returns it from @@Identity, or stores a key the caller
' supplies. Update rewrites all five data columns, or only the columns named by parameters the
' caller builds. GetDataRow loads the table and returns its first row. Insert and Update each
' exist in three connection styles: one opens and closes its own connection from
' ApplicationVariables.gConnectionString, one runs on a connection the caller has already opened
' and still owns, and one also attaches the caller's SqlTransaction to every command. Every value
' is sent as a typed SqlParameter, and any error raised inside a method's Try block, except a
' ThreadAbortException, is rethrown as an ApplicationException that names the method and table and
' keeps the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiSaleOrderItem

#region "Constructor"

#End Region

#Region "Create"

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	''' <returns>Primary key of the new record</returns>
	Friend Shared Function Insert(ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer) As Long

		Dim strSql As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand
		' Stays 0 until the identity read succeeds; any failure throws before the Return, so 0 is
		' never handed back for a failed insert.
		Dim lngSaleOrderItemID As Long
		Dim scCommand2 As SqlCommand

#If PRINT_SQL Then
		' Compiled in only when the PRINT_SQL constant is defined; it traces the method name, not
		' the SQL text or the values.
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			' SaleOrderItemID is left out of the column list; the key is read back after the
			' insert with @@Identity.
			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' The connection belongs to this call alone; the Using block disposes it, closing it
			' even when the insert or the key read throws.
			scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSql, scConnection)
				Using scCommand
					' Parameter types follow the .NET types: Long to BigInt, Integer to Int and
					' Decimal to Money, so a price outside the Money range fails inside the Try
					' and is reported through the wrapper below.
					scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
					scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
					scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

					' The affected-row count is not checked; a constraint or conversion error
					' surfaces as a SqlException instead.
					scCommand.ExecuteNonQuery()
				End Using

				' @@Identity is read on the same open connection, in the same session as the
				' insert, so it returns the key just generated; on a fresh connection it would be
				' NULL and the CType below would throw. For a new row keyed 1042, ExecuteScalar
				' returns the Decimal 1042 and CType turns it into the Long 1042.
				scCommand2 = New SqlCommand("SELECT @@Identity", scConnection)
				Using scCommand2
					lngSaleOrderItemID = CType(scCommand2.ExecuteScalar(), Long)
				End Using

				' Closes before the Using disposes; if an earlier line throws, disposal still
				' closes the connection.
				scConnection.Close()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			' A thread abort is passed on unchanged, so it keeps its type instead of being wrapped
			' by the general handler below.
			Throw

		Catch Exception As System.Exception
			' Every other error, including SqlException and cast failures, becomes an
			' ApplicationException whose message is "clsDbiSaleOrderItem.Insert: Error inserting
			' record to table "iSaleOrderItem": " followed by the original message, with the
			' original kept as the inner exception.
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

		' Reached only after both the insert and the identity read have run without error.
		Return lngSaleOrderItemID

	End Function

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table using the given primary key value
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	Friend Shared Sub Insert(ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer)

		Dim strSql As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			' The key comes from the caller, so nothing is read back. If [SaleOrderItemID] is an
			' identity column, SQL Server accepts an explicit value only while IDENTITY_INSERT is
			' on for the table in the same session, and this overload opens a session of its own.
			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderItemID, @SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' As in the key-returning overload, the connection belongs to this call and is closed
			' by the Using even on failure.
			scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSql, scConnection)
				Using scCommand
					' Every name added here must match a placeholder in strSql, or execution fails
					' with an undeclared-variable error.
					scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
					scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
					scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
					scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			' The message text is the same for all Insert overloads, so it does not show which
			' overload failed; the inner exception and stack trace do.
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	''' <returns>Primary key of the new record</returns>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer) As Long

		Dim strSql As String
		Dim scCommand As SqlCommand
		Dim lngSaleOrderItemID As Long
		Dim scCommand2 As SqlCommand

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' The caller must pass a connection that is already open; this overload never opens,
			' closes or disposes it. If a local transaction is pending on that connection,
			' SqlClient rejects a command that lacks that transaction, so the transaction overload
			' must be used instead.
			scCommand = New SqlCommand(strSql, scConnection)
			Using scCommand
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

			' The identity read must follow the insert on the caller's connection, because
			' @@Identity reports the last identity value created in that session; any
			' identity-generating statement placed between the two would change the result.
			scCommand2 = New SqlCommand("SELECT @@Identity", scConnection)
			Using scCommand2
				lngSaleOrderItemID = CType(scCommand2.ExecuteScalar(), Long)
			End Using


		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

		Return lngSaleOrderItemID

	End Function

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table using the given primary key value
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer)

		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderItemID, @SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' Only the command is disposed here; the caller's connection stays open for further
			' work.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	''' <returns>Primary key of the new record</returns>
	Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer) As Long

		Dim strSql As String
		Dim scCommand As SqlCommand
		Dim lngSaleOrderItemID As Long
		Dim scCommand2 As SqlCommand

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' Both commands carry stTransaction, which must have been started on scConnection;
			' SqlClient refuses a transaction that belongs to a different connection.
			scCommand = New SqlCommand(strSql, scConnection, stTransaction)
			Using scCommand
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

			' Inside the transaction the new key is visible at once, but if the caller later rolls
			' back, the returned number no longer refers to any row.
			scCommand2 = New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
			Using scCommand2
				lngSaleOrderItemID = CType(scCommand2.ExecuteScalar(), Long)
			End Using


		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

		Return lngSaleOrderItemID

	End Function

	''' <summary>
	''' Inserts a record into the iSaleOrderItem table using the given primary key value
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Initialise record field</param>
	''' <param name="lngItemID">Initialise record field</param>
	''' <param name="intSaleOrderItemQty">Initialise record field</param>
	''' <param name="decSaleOrderItemPrice">Initialise record field</param>
	''' <param name="intSaleOrderItemPickedQty">Initialise record field</param>
	Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer)

		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Insert")
#End If

		Try

			strSql = "INSERT INTO [iSaleOrderItem] ([SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty]) VALUES (@SaleOrderItemID, @SaleOrderID, @ItemID, @SaleOrderItemQty, @SaleOrderItemPrice, @SaleOrderItemPickedQty)"

			' The explicit key is written inside the caller's transaction and becomes permanent
			' only when the caller commits.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Insert: Error inserting record to table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

#End Region

#Region "Update"

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Update record field</param>
	''' <param name="lngItemID">Update record field</param>
	''' <param name="intSaleOrderItemQty">Update record field</param>
	''' <param name="decSaleOrderItemPrice">Update record field</param>
	''' <param name="intSaleOrderItemPickedQty">Update record field</param>
	Friend Shared Sub Update(ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty as integer)

		Dim strSql As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			' All five data columns are overwritten, so a caller changing one column must pass the
			' current values of the others. If no row has the given SaleOrderItemID, zero rows
			' change and no error is raised, because the count from ExecuteNonQuery is discarded.
			strSql = "UPDATE [iSaleOrderItem] SET [SaleOrderID] = @SaleOrderID, [ItemID] = @ItemID, [SaleOrderItemQty] = @SaleOrderItemQty, [SaleOrderItemPrice] = @SaleOrderItemPrice, [SaleOrderItemPickedQty] = @SaleOrderItemPickedQty WHERE [SaleOrderItemID] = @SaleOrderItemID"

			scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSql, scConnection)
				Using scCommand
					scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
					scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
					scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
					scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
					scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
					scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="aspParams">An array of pairs of SQLParameter(s) (fieldname, value)</param>
	Friend Shared Sub Update(ByVal lngSaleOrderItemID As Long, ParamArray aspParams() As SqlParameter)

		' Collects one "[column] = @column" fragment per caller parameter, joined later into the
		' SET list.
		Dim liParamFields As List(Of String) = New List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			' Each parameter name also serves as the column name, so it must be an existing column
			' of iSaleOrderItem written with a leading '@'; its value and type come from the
			' SqlParameter the caller built.
			For Each spParam In aspParams
				' The check runs before any connection is opened. Its ApplicationException is
				' caught by the general handler below and wrapped again, so a parameter named
				' "Qty" yields "clsDbiSaleOrderItem.Update: Error updating record in table
				' "iSaleOrderItem": Parameter name missing leading '@'. Parameter: Qty".
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' TrimStart removes every leading '@', so "@SaleOrderItemQty" becomes
				' "[SaleOrderItemQty] = @SaleOrderItemQty".
				liParamFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			' With parameters @SaleOrderItemQty and @SaleOrderItemPickedQty the statement is
			' "UPDATE [iSaleOrderItem] SET [SaleOrderItemQty] = @SaleOrderItemQty,
			' [SaleOrderItemPickedQty] = @SaleOrderItemPickedQty WHERE [SaleOrderItemID] =
			' @SaleOrderItemID". With no parameters the SET list is empty, the statement is not
			' valid SQL, and execution fails through the wrapper.
			strSql = "UPDATE [iSaleOrderItem] SET " & String.Join(", ", liParamFields.ToArray) & " WHERE [SaleOrderItemID] = @SaleOrderItemID"

			scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSql, scConnection)
				Using scCommand
					' The key parameter goes in first and the caller's parameters after it. The
					' caller's own objects are attached, so one that already belongs to another
					' command's parameter collection is rejected.
					scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
					scCommand.Parameters.AddRange(aspParams)

					' As with the full update, zero matching rows is not reported as an error.
					scCommand.ExecuteNonQuery()
				End Using

				scConnection.Close()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Update record field</param>
	''' <param name="lngItemID">Update record field</param>
	''' <param name="intSaleOrderItemQty">Update record field</param>
	''' <param name="decSaleOrderItemPrice">Update record field</param>
	''' <param name="intSaleOrderItemPickedQty">Update record field</param>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty As Integer)

		' No connection is created here; scConnection must already be open, and no transaction may
		' be pending on it.
		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			strSql = "UPDATE [iSaleOrderItem] SET [SaleOrderID] = @SaleOrderID, [ItemID] = @ItemID, [SaleOrderItemQty] = @SaleOrderItemQty, [SaleOrderItemPrice] = @SaleOrderItemPrice, [SaleOrderItemPickedQty] = @SaleOrderItemPickedQty WHERE [SaleOrderItemID] = @SaleOrderItemID"

			' Performs the same full-row overwrite as the self-connecting form, on the caller's
			' connection.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="aspParams">An array of pairs of SQLParameter(s) (fieldname, value)</param>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal lngSaleOrderItemID As Long, ParamArray aspParams() As SqlParameter)

		Dim liParamFields As List(Of String) = New List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			' Uses the same name-to-column mapping and '@' check as the self-connecting form; the
			' SQL is built completely before the command touches the connection.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				liParamFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			strSql = "UPDATE [iSaleOrderItem] SET " & String.Join(", ", liParamFields.ToArray) & " WHERE [SaleOrderItemID] = @SaleOrderItemID"

			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="lngSaleOrderID">Update record field</param>
	''' <param name="lngItemID">Update record field</param>
	''' <param name="intSaleOrderItemQty">Update record field</param>
	''' <param name="decSaleOrderItemPrice">Update record field</param>
	''' <param name="intSaleOrderItemPickedQty">Update record field</param>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngSaleOrderItemID As Long, ByVal lngSaleOrderID As Long, ByVal lngItemID As Long, ByVal intSaleOrderItemQty As Integer, ByVal decSaleOrderItemPrice As Decimal, ByVal intSaleOrderItemPickedQty as integer)

		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			strSql = "UPDATE [iSaleOrderItem] SET [SaleOrderID] = @SaleOrderID, [ItemID] = @ItemID, [SaleOrderItemQty] = @SaleOrderItemQty, [SaleOrderItemPrice] = @SaleOrderItemPrice, [SaleOrderItemPickedQty] = @SaleOrderItemPickedQty WHERE [SaleOrderItemID] = @SaleOrderItemID"

			' The command joins stTransaction, so the update is undone if the caller rolls back.
			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.Add("@SaleOrderID", SqlDbType.BigInt).Value = lngSaleOrderID
				scCommand.Parameters.Add("@ItemID", SqlDbType.BigInt).Value = lngItemID
				scCommand.Parameters.Add("@SaleOrderItemQty", SqlDbType.Int).Value = intSaleOrderItemQty
				scCommand.Parameters.Add("@SaleOrderItemPrice", SqlDbType.Money).Value = decSaleOrderItemPrice
				scCommand.Parameters.Add("@SaleOrderItemPickedQty", SqlDbType.Int).Value = intSaleOrderItemPickedQty

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the iSaleOrderItem table
	''' </summary>
	''' <param name="lngSaleOrderItemID">Record Primary Key</param>
	''' <param name="aspParams">An array of pairs of SQLParameter(s) (fieldname, value)</param>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngSaleOrderItemID As Long, ParamArray aspParams() As SqlParameter)

		' Uses the same partial-update pattern; stTransaction is attached when the command is
		' created, so the changed columns follow the caller's commit or rollback.
		Dim liParamFields As List(Of String) = New List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.Update")
#End If

		Try

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				liParamFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
			Next

			strSql = "UPDATE [iSaleOrderItem] SET " & String.Join(", ", liParamFields.ToArray) & " WHERE [SaleOrderItemID] = @SaleOrderItemID"

			Using scCommand As SqlCommand = New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@SaleOrderItemID", SqlDbType.BigInt).Value = lngSaleOrderItemID
				scCommand.Parameters.AddRange(aspParams)

				scCommand.ExecuteNonQuery()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.Update: Error updating record in table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

	End Sub

#End Region

#Region "Read"

	''' <summary>
	''' Returns the first datarow from iSaleOrderItem table
	''' </summary>
	''' <returns>The first populated datarow, or Nothing if the table is empty</returns>
	Friend Shared Function GetDataRow() As clsDbiSaleOrderItem.clsDriSaleOrderItem

		Dim scConnection As SqlConnection
		Dim scCommand As SqlCommand
		Dim sdaDataAdapter As SqlDataAdapter
		Dim dtiTable As clsDbiSaleOrderItem.clsDtiSaleOrderItem
		Dim strSql As String

#If PRINT_SQL Then
		System.Diagnostics.Debug.WriteLine("clsDbiSaleOrderItem.GetDataRow")
#End If
		' Stays Nothing unless the table holds at least one row.
		Dim drData As clsDriSaleOrderItem = Nothing

		Try

			' There is no WHERE or ORDER BY, so every row of the table is loaded, and the row
			' returned is simply the first the server sends; SQL does not promise which row that
			' is.
			strSql = "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], [SaleOrderItemQty], [SaleOrderItemPrice], [SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

			scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
			Using scConnection
				scConnection.Open()

				scCommand = New SqlCommand(strSql, scConnection)
				Using scCommand
					' The adapter uses the connection that is already open and leaves it open
					' after Fill; the Close below and the Using blocks release it.
					sdaDataAdapter = New SqlDataAdapter(scCommand)
					Using sdaDataAdapter
						dtiTable = New clsDbiSaleOrderItem.clsDtiSaleOrderItem
						Using dtiTable
							' Fill adds one row to dtiTable for each row the query returns.
							sdaDataAdapter.Fill(dtiTable)
							If dtiTable.Rows.Count > 0 Then
								' The cast relies on clsDtiSaleOrderItem holding
								' clsDriSaleOrderItem rows; if it does not, the
								' InvalidCastException is wrapped by the handler below. Row 0 is
								' taken while dtiTable is still inside its Using block and is
								' returned after the block ends.
								drData = CType(dtiTable.Rows(0), clsDbiSaleOrderItem.clsDriSaleOrderItem)
							End If
						End Using
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch ThreadAbortException As System.Threading.ThreadAbortException
			Throw

		Catch Exception As System.Exception
			Throw New System.ApplicationException("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem""" & ": " & Exception.Message, Exception)
		End Try

		' Nothing means the query returned no rows; otherwise this is the first row loaded.
		Return drData

	End Function

#End Region

End Class
