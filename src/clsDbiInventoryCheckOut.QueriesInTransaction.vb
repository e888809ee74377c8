Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryCheckOut

	'''<summary>
	'''Checks that a sort expression holds only column names, brackets, dots, commas and sort directions.
	'''</summary>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' Nothing and the empty string both pass. Only letters, digits, underscores, brackets,
		' dots, whitespace and commas are allowed. So "[InventoryCheckOutDueDate] DESC,
		' [InventoryCheckOutLastName]" passes, while anything with parentheses, quotes, hyphens or
		' semicolons fails.
		Return strOrderBy Is Nothing OrElse Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$")
	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="strOrderBy">The ORDER BY expression.</param>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when strOrderBy or any search columns in aspParams is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckOut

		' Every failure below, including a rejected sort expression, reaches the caller as an
		' ApplicationException with the original kept as InnerException.
		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			' Each parameter name doubles as a column name, so it must match a column of
			' iInventoryCheckOut apart from the '@'. For example, "@InventoryCheckOutJobNo" yields
			' "[InventoryCheckOutJobNo] = @InventoryCheckOutJobNo".
			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				' Trim removes '@' from both ends of the name, not only the leading one.
				lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
			Next

			' With no parameters no WHERE is added and every row of the table comes back. With
			' several, all conditions must hold.
			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If
			' The WHERE clause is appended before this point because ORDER BY has to come last in
			' the statement.
			If Not IsSafeOrderBy(strOrderBy) Then
				' This is caught below and rethrown wrapped in ApplicationException, which is the
				' type callers actually see.
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy

			' If scConnection has a pending local transaction, stTransaction must be that
			' transaction. SqlClient refuses to run the command otherwise, and also refuses a
			' transaction from another connection.
			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				' A SqlParameter can belong to only one command's collection, so callers need
				' fresh parameter objects for each call.
				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dtiInventoryCheckOut As New clsDtiInventoryCheckOut
					' Fill leaves an already open connection open, so closing scConnection stays
					' with the caller.
					sdaDataAdapter.Fill(dtiInventoryCheckOut)
					' Only the command and adapter are disposed here; the returned table stays
					' usable.
					Return dtiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			' Rethrown unchanged so a thread abort is not wrapped like other errors.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called. String values are searched with LIKE, all others with =.</remarks>
	'''<exception cref = "ApplicationException">Thrown when any search columns in aspParams is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckOut

		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			' The name without '@' is the column name, as in the exact-match searches.
			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				' Only String values use LIKE, and the caller supplies any wildcards. "Smi%"
				' matches values starting with "Smi", while "Smith" with no wildcard matches only
				' "Smith". Characters such as '_' and '[' inside the value keep their LIKE
				' meaning.
				If TypeOf sspCurrent.Value Is String Then
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] LIKE " & sspCurrent.ParameterName)
				Else
					' DBNull.Value is not a String and lands here. "= NULL" matches no rows under
					' the default ANSI_NULLS setting.
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
				End If
			Next

			' No parameters means no WHERE and the whole table.
			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If

			' The same transaction rule applies: stTransaction must be the pending transaction on
			' scConnection, if there is one.
			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dtiInventoryCheckOut As New clsDtiInventoryCheckOut
					sdaDataAdapter.Fill(dtiInventoryCheckOut)
					Return dtiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="strOrderBy">The ORDER BY expression.</param>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called. String values are searched with LIKE, all others with =.</remarks>
	'''<exception cref = "ApplicationException">Thrown when strOrderBy or any search columns in aspParams is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryCheckOut

		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				' Strings get LIKE with caller-supplied wildcards; every other value gets an exact
				' match.
				If TypeOf sspCurrent.Value Is String Then
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] LIKE " & sspCurrent.ParameterName)
				Else
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
				End If
			Next

			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If
			' The sort check comes after the WHERE clause is built but before anything is sent to
			' the server.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dtiInventoryCheckOut As New clsDtiInventoryCheckOut
					sdaDataAdapter.Fill(dtiInventoryCheckOut)
					Return dtiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects a single record from the database.
	'''</summary>
	'''<param name="lngInventoryCheckOutID">Value for the InventoryCheckOutID column</param>
	'''<returns>A filled instance of the <see cref = "clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryCheckOutID As Long) As clsDtiInventoryCheckOut

		Try

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID"

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				' A Long gives a bigint parameter. An id that is not in the table yields an empty
				' table rather than an error.
				scmdGetData.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dtiInventoryCheckOut As New clsDtiInventoryCheckOut
					sdaDataAdapter.Fill(dtiInventoryCheckOut)
					Return dtiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects a single record from the database.
	'''</summary>
	'''<param name="strOrderBy">The ORDER BY expression.</param>
	'''<param name="lngInventoryCheckOutID">Value for the InventoryCheckOutID column</param>
	'''<returns>A filled instance of the <see cref = "clsDtiInventoryCheckOut">clsDtiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when strOrderBy is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngInventoryCheckOutID As Long) As clsDtiInventoryCheckOut

		Try

			' The expression is checked before the SQL is built, so a rejected expression never
			' reaches the server.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] WHERE [InventoryCheckOutID] = @InventoryCheckOutID ORDER BY " & strOrderBy

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				' An unknown id yields an empty table; the sort expression still has to pass the
				' check first.
				scmdGetData.Parameters.AddWithValue("@InventoryCheckOutID", lngInventoryCheckOutID)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dtiInventoryCheckOut As New clsDtiInventoryCheckOut
					sdaDataAdapter.Fill(dtiInventoryCheckOut)
					Return dtiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataTable: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<returns>A filled instance of the <see cref = "clsDsiInventoryCheckOut">clsDsiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryCheckOut

		Try

			' There is no WHERE clause, so the whole table is read.
			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dsiInventoryCheckOut As New clsDsiInventoryCheckOut
					' The name "iInventoryCheckOut" makes Fill load the dataset's table of that
					' name. Any other name would put the rows into a separate, newly created
					' table.
					sdaDataAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
					Return dsiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="strOrderBy">The ORDER BY expression.</param>
	'''<returns>A filled instance of the <see cref = "clsDsiInventoryCheckOut">clsDsiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when strOrderBy is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiInventoryCheckOut

		Try

			' Nothing and the empty string pass this check, the same as everywhere else in this
			' class.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut] ORDER BY " & strOrderBy

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dsiInventoryCheckOut As New clsDsiInventoryCheckOut
					' The rows go into the dataset's "iInventoryCheckOut" table, as in GetDataSet.
					sdaDataAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
					Return dsiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDsiInventoryCheckOut">clsDsiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when any parameter name is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			' Parameter names become column names here as well, so each must be '@' followed by an
			' existing column name.
			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
			Next

			' An empty parameter list returns the whole table, the same as the parameterless
			' GetDataSet.
			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dsiInventoryCheckOut As New clsDsiInventoryCheckOut
					' The table name must stay "iInventoryCheckOut" for the rows to land in the
					' dataset's own table.
					sdaDataAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
					Return dsiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="strOrderBy">The ORDER BY expression.</param>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDsiInventoryCheckOut">clsDsiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called.</remarks>
	'''<exception cref = "ApplicationException">Thrown when strOrderBy or any search columns in aspParams is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
			Next

			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If
			' The WHERE clause is already in place, so ORDER BY is appended last.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If
			strSQL &= " ORDER BY " & strOrderBy

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dsiInventoryCheckOut As New clsDsiInventoryCheckOut
					' The table name must stay "iInventoryCheckOut" for the rows to land in the
					' dataset's own table.
					sdaDataAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
					Return dsiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

	'''<summary>
	'''Selects rows from the database.
	'''</summary>
	'''<param name="aspParams">A list of search parameters those updated values will be used as the WHERE clause. Only include the columns that will be searched on</param>
	'''<returns>A filled instance of the <see cref = "clsDsiInventoryCheckOut">clsDsiInventoryCheckOut</see> class.</returns>
	'''<remarks>A connection to the database must already be open before this method is called. String values are searched with LIKE, all others with =.</remarks>
	'''<exception cref = "ApplicationException">Thrown when any columns in aspParams is invalid or an error occurs while retrieving the data from the database</exception>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckOut

		Try

			Dim lstrColumns As New List(Of String)
			Dim sspCurrent As SqlParameter

			Dim strSQL As String = "SELECT " & _
"[InventoryCheckOutID], " & _
"[InventoryItemTrackingID], " & _
"[InventoryCheckOutDate], " & _
"[InventoryCheckOutSiteName], " & _
"[InventoryCheckOutLocationName], " & _
"[InventoryCheckOutQuantity], " & _
"[InventoryCheckOutNote], " & _
"[InventoryCheckOutFirstName], " & _
"[InventoryCheckOutLastName], " & _
"[InventoryCheckOutJobNo], " & _
"[InventoryCheckOutDueDate], " & _
"[InventoryCheckOutUserName], " & _
"[InventoryCheckOutIsReturn], " & _
"[InventoryCheckOutReturnDate], " & _
"[InventoryCheckOutIsRemain] FROM [iInventoryCheckOut]"

			For Each sspCurrent In aspParams
				If Not sspCurrent.ParameterName.StartsWith("@") Then
					' This might be overkill given that the proc should not run!
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sspCurrent.ParameterName)
				End If
				' Only String values use LIKE, with wildcards supplied by the caller. DBNull.Value
				' falls through to "=" and matches no rows under default ANSI_NULLS.
				If TypeOf sspCurrent.Value Is String Then
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] LIKE " & sspCurrent.ParameterName)
				Else
					lstrColumns.Add("[" & sspCurrent.ParameterName.Trim("@"c) & "] = " & sspCurrent.ParameterName)
				End If
			Next

			If lstrColumns.Count > 0 Then
				strSQL &= " WHERE " & Join(lstrColumns.ToArray, " AND ")
			End If

			Using scmdGetData As New SqlCommand(strSQL, scConnection, stTransaction)

				' These parameter objects now belong to this command's collection, so they cannot
				' be reused on another command.
				scmdGetData.Parameters.AddRange(aspParams)

				Using sdaDataAdapter As New SqlDataAdapter(scmdGetData)
					Dim dsiInventoryCheckOut As New clsDsiInventoryCheckOut
					sdaDataAdapter.Fill(dsiInventoryCheckOut, "iInventoryCheckOut")
					Return dsiInventoryCheckOut
				End Using
			End Using

		Catch taex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventoryCheckOut.GetDataSet: Error retrieving data from table ""iInventoryCheckOut"": " & ex.Message, ex)
		End Try

	End Function

End Class
