' Inserts a single row into the iInvoice table through six overloads of a shared Insert method.
' The overloads differ only in who supplies the connection, the transaction and the InvoiceID key.
' Overloads without a connection parameter open and dispose their own connection from
' ApplicationVariables.gConnectionString, while the others run on the caller's connection and
' leave it open. Functions create a new Guid for InvoiceID and return it, and Subs write the Guid
' the caller passes. Every overload binds the same ten named parameters and maps Nothing strings
' and empty nullables to DBNull. Any failure other than a thread abort is rethrown as an
' ApplicationException that wraps the original.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient
Imports Primeworks.DataProxy
Imports Primeworks.Windows.Forms
Imports System.Drawing.Printing


#Region "Core Database Classes"

Partial Friend NotInheritable Class clsDbiInvoice

	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' Creates a new instance of SqlConnection, opens and closes it locally.
	'''
	''' If you want full control over transactions call insert with a pre-opened (local or shared)
	''' SqlConnection (and optionally SqlTransaction) parameter.
	''' </summary>
	Friend Shared Function Insert( _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String) As Guid

		Dim sSql As String
		Dim guidInvoiceID As Guid

		Try
			' The column list and the VALUES placeholders must stay in step with the parameter
			' names added below. SqlClient binds by name, so a placeholder with no matching
			' parameter makes the command fail when it runs.
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"
			' The key is created on the client before the connection opens, so the caller learns
			' the new row's key without reading it back. If the insert throws, this Guid is
			' discarded with the exception.
			guidInvoiceID = System.Guid.NewGuid()

			' The Using block disposes the connection even when Open or ExecuteNonQuery throws, so
			' the connection is released on every path and not only on the one that reaches Close.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(sSql, scConnection)
					' InvoiceID is bound on every call and is never DBNull, because Guid is a
					' plain value type here. The other nine values are optional and each goes
					' through the null test that follows.
					scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
					' Each optional value follows this pattern: an empty Nullable or a Nothing
					' string becomes DBNull.Value, and SQL Server stores NULL. A parameter whose
					' Value is left as Nothing counts as not supplied, and the command would fail.
					If Not dtInvoiceDate.HasValue Then
						scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						' A Nullable that has a value is boxed as its underlying Date. SQL
						' DateTime starts in the year 1753, so a date such as Date.MinValue (year
						' 1) fails on execution and reaches the caller as an ApplicationException.
						scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
					End If
					' Only Nothing becomes NULL here. A zero-length string passes this test and is
					' stored as text, so callers that want NULL must pass Nothing.
					If strInvoiceNumber Is Nothing Then
						scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						' No Size is set on the NVarChar parameter, so SqlClient infers the size
						' from the length of the string passed.
						scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
					End If
					If Not intInvoiceLine.HasValue Then
						scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
					End If
					If strInvoiceDescription Is Nothing Then
						scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
					End If
					If Not intInvoiceQuantity.HasValue Then
						scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
					End If
					' Precision and Scale are not set on the Decimal parameter, so they are taken
					' from the value itself. Any rounding to fit the column happens on the server.
					If Not decInvoiceAmount.HasValue Then
						scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
					End If
					' JobID and ContactID arrive as Decimal and are bound as Decimal, so a whole
					' number such as 42 is sent as 42 with scale zero.
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					If Not decContactID.HasValue Then
						scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					End If
					If strInvoiceOrderNumber Is Nothing Then
						scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
					End If
					' The affected-row count that ExecuteNonQuery returns is ignored. Success is
					' judged only by the absence of an exception.
					scCommand.ExecuteNonQuery()
				End Using
				' On the normal path this returns the connection at once. When an exception is
				' thrown, this line is skipped and the Using block's disposal releases the
				' connection instead.
				scConnection.Close()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' The new message starts with the method and table name and appends the original
			' message. The original exception is kept as InnerException, so SqlException details
			' such as the error number stay reachable there. Callers that catch SqlException
			' directly will not match this wrapper.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

		' This line is reached only after ExecuteNonQuery has returned, so a Guid is never
		' returned for a row whose insert threw.
		Return guidInvoiceID

	End Function


	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' Creates a new instance of SqlConnection, opens and closes it locally.
	'''
	''' If you want full control over transactions call insert with a pre-opened (local or shared)
	''' SqlConnection (and optionally SqlTransaction) parameter.
	''' </summary>
	Friend Shared Sub Insert( _
	   ByVal guidInvoiceID As Guid, _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String)

		' This overload takes the key from the caller instead of generating one. Otherwise it
		' matches the self-connecting Function above, including opening and disposing its own
		' connection.
		Dim sSql As String

		Try
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"

			' Each call opens and closes its own connection, so two calls to this overload never
			' share a transaction. Use the overloads that take a connection and a transaction when
			' several inserts must succeed or fail together.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()
				Using scCommand As New SqlCommand(sSql, scConnection)
					' The caller's Guid is written exactly as given, with no check in this method.
					' Any clash with an existing row only shows up as a database error wrapped in
					' an ApplicationException.
					scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
					If Not dtInvoiceDate.HasValue Then
						scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
					End If
					If strInvoiceNumber Is Nothing Then
						scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
					End If
					If Not intInvoiceLine.HasValue Then
						scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
					End If
					If strInvoiceDescription Is Nothing Then
						scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
					End If
					If Not intInvoiceQuantity.HasValue Then
						scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
					End If
					If Not decInvoiceAmount.HasValue Then
						scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
					End If
					If Not decJobID.HasValue Then
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
					End If
					If Not decContactID.HasValue Then
						scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
					End If
					If strInvoiceOrderNumber Is Nothing Then
						scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
					End If
					' Nothing is returned. The caller already holds the key it passed in.
					scCommand.ExecuteNonQuery()
				End Using
				scConnection.Close()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' The message text is the same for all six overloads, so it does not say which
			' overload failed. The stack trace of the inner exception does.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

	End Sub


	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' You supply the SqlConnection, which must be opened, and will NOT automatically be
	''' closed after the insert method completes. You are also responsible for closing this connection
	''' when done with it. This allows you full control over your local/shared transactions.
	''' </summary>
	Friend Shared Function Insert( _
	   ByVal scConnection As SqlConnection, _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String) As Guid

		' This overload works on a connection the caller owns. It neither opens nor closes that
		' connection, so the connection must already be open when the method is called.
		Dim sSql As String
		Dim guidInvoiceID As Guid

		Try
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"
			' The key is generated before the command is built, so the value returned at the end
			' is the same one bound to @InvoiceID.
			guidInvoiceID = System.Guid.NewGuid()

			' The command uses the caller's connection but sets no transaction. SqlClient rejects
			' a command on a connection that has a pending local transaction if the command's
			' Transaction is not set. In that case the transaction overloads must be used, or the
			' failure comes back wrapped as an ApplicationException.
			Using scCommand As New SqlCommand(sSql, scConnection)
				scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
				If Not dtInvoiceDate.HasValue Then
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
				End If
				If strInvoiceNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
				End If
				If Not intInvoiceLine.HasValue Then
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
				End If
				If strInvoiceDescription Is Nothing Then
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
				End If
				If Not intInvoiceQuantity.HasValue Then
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
				End If
				If Not decInvoiceAmount.HasValue Then
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If Not decContactID.HasValue Then
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strInvoiceOrderNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
				End If
				' Only the command is disposed here. The connection stays open after both success
				' and failure, and closing it is left to the caller.
				scCommand.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' A closed or broken caller connection also lands here, and it is reported as an
			' insert error on iInvoice.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

		' The caller gets the key only after the insert has run on its connection. It can use the
		' key for further statements on that same connection.
		Return guidInvoiceID

	End Function


	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' You supply the SqlConnection, which must be opened, and will NOT automatically be
	''' closed after the insert method completes. You are also responsible for closing this connection
	''' when done with it. This allows you full control over your local/shared transactions.
	''' </summary>
	Friend Shared Sub Insert( _
	   ByVal scConnection As SqlConnection, _
	   ByVal guidInvoiceID As Guid, _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String)

		' This overload combines a caller-owned connection with a caller-supplied key. Nothing is
		' generated or returned, and connection state is left entirely to the caller.
		Dim sSql As String

		Try
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"

			' As in the other connection overloads, no transaction is set on this command. The
			' connection must be open and must not have a pending local transaction.
			Using scCommand As New SqlCommand(sSql, scConnection)
				' The supplied Guid goes straight into the row. Reusing one Guid across calls
				' would attempt to insert the same key twice.
				scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
				If Not dtInvoiceDate.HasValue Then
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
				End If
				If strInvoiceNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
				End If
				If Not intInvoiceLine.HasValue Then
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
				End If
				If strInvoiceDescription Is Nothing Then
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
				End If
				If Not intInvoiceQuantity.HasValue Then
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
				End If
				If Not decInvoiceAmount.HasValue Then
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If Not decContactID.HasValue Then
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strInvoiceOrderNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
				End If
				' After this call the connection remains open and usable for the caller's next
				' statement, even if the insert failed.
				scCommand.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' The wrapper is thrown from inside the Try block, but the caller's connection is not
			' touched by it. Any cleanup, such as closing the connection, is still the caller's
			' job.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

	End Sub


	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' You supply the SqlConnection, which must be opened, and will NOT automatically be
	''' closed after the insert method completes. You are also responsible for closing this connection
	''' when done with it. This allows you full control over your local/shared transactions.
	''' SqlTransaction is optional, and can be used in addition to the SqlConnection in 
	''' determining the transaction this insert method will fall under.
	''' </summary>
	Friend Shared Function Insert( _
	   ByVal scConnection As SqlConnection, _
	   ByVal stTransaction As SqlTransaction, _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String) As Guid

		' This overload binds the command to the caller's connection and transaction. The inserted
		' row becomes permanent only when the caller commits that transaction.
		Dim sSql As String
		Dim guidInvoiceID As Guid

		Try
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"
			' The Guid is returned even though the caller may later roll back. After a rollback,
			' the returned key names a row that no longer exists.
			guidInvoiceID = System.Guid.NewGuid()

			' The transaction must belong to scConnection, or SqlClient refuses to execute the
			' command. Passing Nothing for the transaction makes this overload behave like the
			' connection-only overload.
			Using scCommand As New SqlCommand(sSql, scConnection, stTransaction)
				scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
				If Not dtInvoiceDate.HasValue Then
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
				End If
				If strInvoiceNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
				End If
				If Not intInvoiceLine.HasValue Then
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
				End If
				If strInvoiceDescription Is Nothing Then
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
				End If
				If Not intInvoiceQuantity.HasValue Then
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
				End If
				If Not decInvoiceAmount.HasValue Then
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If Not decContactID.HasValue Then
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strInvoiceOrderNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
				End If
				' Inside the transaction, a failure here surfaces as an exception. Whether to roll
				' back the transaction is left to the caller, because this method neither commits
				' nor rolls back.
				scCommand.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' Under a transaction, the caller should catch this ApplicationException and decide
			' whether to roll back. The original SqlException is still available through
			' InnerException.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

		' On this path the key is returned before the caller's commit. It should be treated as
		' provisional until the transaction commits.
		Return guidInvoiceID

	End Function


	''' <summary>
	''' (Generated code) This is the generated insert method for table "iInvoice". 
	''' You supply the SqlConnection, which must be opened, and will NOT automatically be
	''' closed after the insert method completes. You are also responsible for closing this connection
	''' when done with it. This allows you full control over your local/shared transactions.
	''' SqlTransaction is optional, and can be used in addition to the SqlConnection in 
	''' determining the transaction this insert method will fall under.
	''' </summary>
	Friend Shared Sub Insert( _
	   ByVal scConnection As SqlConnection, _
	   ByVal stTransaction As SqlTransaction, _
	   ByVal guidInvoiceID As Guid, _
	   ByVal dtInvoiceDate As Nullable(Of Date), _
	   ByVal strInvoiceNumber As String, _
	   ByVal intInvoiceLine As Nullable(Of Integer), _
	   ByVal strInvoiceDescription As String, _
	   ByVal intInvoiceQuantity As Nullable(Of Integer), _
	   ByVal decInvoiceAmount As Nullable(Of Decimal), _
	   ByVal decJobID As Nullable(Of Decimal), _
	   ByVal decContactID As Nullable(Of Decimal), _
	   ByVal strInvoiceOrderNumber As String)

		' This overload takes the connection, the transaction and the key all from the caller. It
		' is the form to use when the caller must know the key in advance, for example to insert
		' related rows in the same transaction.
		Dim sSql As String

		Try
			sSql = "INSERT INTO [iInvoice] ([InvoiceID], [InvoiceDate], [InvoiceNumber], " & _
				"[InvoiceLine], [InvoiceDescription], [InvoiceQuantity], [InvoiceAmount], [JobID], " & _
				"[ContactID], [InvoiceOrderNumber]) VALUES (@InvoiceID, @InvoiceDate, @InvoiceNumber, " & _
				"@InvoiceLine, @InvoiceDescription, @InvoiceQuantity, @InvoiceAmount, @JobID, " & _
				"@ContactID, @InvoiceOrderNumber)"

			' The command is enlisted in stTransaction, so this insert commits or rolls back
			' together with the caller's other work on the same transaction.
			Using scCommand As New SqlCommand(sSql, scConnection, stTransaction)
				' No key is generated here. The caller's Guid is bound as given, so a caller that
				' prepared several rows can keep their keys consistent within one transaction.
				scCommand.Parameters.Add("@InvoiceID", SqlDbType.UniqueIdentifier).Value = guidInvoiceID
				If Not dtInvoiceDate.HasValue Then
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = dtInvoiceDate
				End If
				If strInvoiceNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceNumber", SqlDbType.NVarChar).Value = strInvoiceNumber
				End If
				If Not intInvoiceLine.HasValue Then
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceLine", SqlDbType.Int).Value = intInvoiceLine
				End If
				If strInvoiceDescription Is Nothing Then
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceDescription", SqlDbType.NVarChar).Value = strInvoiceDescription
				End If
				If Not intInvoiceQuantity.HasValue Then
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceQuantity", SqlDbType.Int).Value = intInvoiceQuantity
				End If
				If Not decInvoiceAmount.HasValue Then
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceAmount", SqlDbType.Decimal).Value = decInvoiceAmount
				End If
				If Not decJobID.HasValue Then
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@JobID", SqlDbType.Decimal).Value = decJobID
				End If
				If Not decContactID.HasValue Then
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@ContactID", SqlDbType.Decimal).Value = decContactID
				End If
				If strInvoiceOrderNumber Is Nothing Then
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					scCommand.Parameters.Add("@InvoiceOrderNumber", SqlDbType.NVarChar).Value = strInvoiceOrderNumber
				End If
				' The row count is ignored here as in the other overloads, and the transaction is
				' neither committed nor rolled back here.
				scCommand.ExecuteNonQuery()
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Do not handle thread abort exception
			Throw
		Catch exException As Exception
			' The original exception is preserved as InnerException, so a caller managing the
			' transaction can inspect it before rolling back.
			Throw New ApplicationException("clsDbiInvoice.Insert: Error inserting record to table ""iInvoice"": " & exException.Message, exException)
		End Try

	End Sub

End Class

#End Region
