Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports System.Data.SqlDbType
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiInventoryCheckIn

#Region "Select Functions"


#Region "GetRecord"

	'**********************************************************************
	''' <summary>This function returns a single record.</summary>
	''' <param name="lngInventoryCheckInID">The primary key of a record to be retrieved.</param>
	''' <returns>A data set with a single data row, containing the requested row.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	'**********************************************************************
	Friend Shared Function GetRecord(ByVal lngInventoryCheckInID As System.Int64) As clsDsiInventoryCheckIn

		'Declare Objects
		Dim dsiInventoryCheckIn As clsDsiInventoryCheckIn
		' A key with no matching row returns the dataset with an empty table, never Nothing.
		Dim strSQL As String
		' A new connection is opened and closed on each call. For many lookups in a row, the
		' GetDataRow overload that takes an open connection reuses one connection.
		' Rows are filled under the name "iInventoryCheckIn". This must match the typed dataset's
		' table name, otherwise the rows go into a new untyped table.

		' ThreadAbortException passes through unchanged. Any other failure is wrapped in an
		' ApplicationException whose message starts with the method name and whose InnerException
		' holds the original.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn] " & _
				"WHERE [InventoryCheckInID] = @InventoryCheckInID"

			'Use a using block to ensure that objects are disposed
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				'Open the connection
				scConnection.Open()
				'Use a using block to ensure that objects are disposed
				Using scCommand = New SqlCommand(strSQL, scConnection)
					'Add the parameters to the command
					scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
					'Use a using block to ensure that objects are disposed
					Using sdaAdapter = New SqlDataAdapter(scCommand)
						'Fill the dataset
						dsiInventoryCheckIn = New clsDsiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dsiInventoryCheckIn, "iInventoryCheckIn")
					End Using
				End Using
				'Close the connection
				scConnection.Close()
			End Using


		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " _
				& excError.Message, excError)

		End Try

		'Reeturn the dataset
		Return dsiInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a collection of records.</summary>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A data set containing the requested rows.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecord(spCategory)
	''' Or: clsDbiInventoryCheckIn.GetRecord(spCategory, spVendor, spCodedOn)
	''' Fields must match exactly. To allow partial text matches, use GetRecordLike.
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckIn

		'Declare variables
		Dim dsiInventoryCheckIn As clsDsiInventoryCheckIn
		' Each parameter becomes one condition, joined with AND. For example, @JobID and
		' @InventoryCheckInUsername give "WHERE [JobID] = @JobID AND [InventoryCheckInUsername] =
		' @InventoryCheckInUsername". An empty array adds no WHERE, so the whole table comes back.
		Dim alstrWhere As New List(Of String)
		' The parameter name is also the column name. Trim removes every leading and trailing '@',
		' so "@JobID" becomes the column [JobID]. The name must therefore match a column of
		' iInventoryCheckIn exactly.
		Dim spParam As SqlParameter
		' Column names cannot be sent as SQL parameters, so they are written into the text. Only
		' the values travel as parameters.
		Dim strSQL As String
		' A new connection is opened and closed on every call.
		' The SqlParameter objects passed in are added to this command's collection. Pass new
		' parameter objects on each call, because an object already held by one collection cannot
		' be added to another.

		' The name check throws inside this block before any connection is opened. A bad name
		' therefore reaches the caller wrapped in the same ApplicationException as a database
		' error.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Every parameter is checked before any SQL is built or sent. For example,
					' "JobID" fails and "@JobID" passes.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Add the where clause
				alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				'Open the connection
				scConnection.Open()
				'Use a using block to ensure that objects are disposed
				Using scCommand = New SqlCommand(strSQL, scConnection)
					'Add the parameters to the command
					scCommand.Parameters.AddRange(aspParams)
					'Use a using block to ensure that objects are disposed
					Using sdaAdapter = New SqlDataAdapter(scCommand)
						'Fill the dataset
						dsiInventoryCheckIn = New clsDsiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dsiInventoryCheckIn, "iInventoryCheckIn")
					End Using
				End Using
				'Close the connection
				scConnection.Close()
			End Using


		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " _
				& excError.Message, excError)

		End Try

		'Reeturn the dataset
		Return dsiInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a collection of records.</summary>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A data set containing the requested rows.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecordLike(spCategory)
	''' Or: clsDbiInventoryCheckIn.GetRecordLike(spCategory, spVendor, spCodedOn)
	''' Partial matches are allowed:
	''' 'Retrieve all records that start with the text: Ex
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "Ex%")
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecordLike(spCategory)
	''' 'Retrieve all records that contain the text: tens
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%tens%")
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecordLike(spCategory)
	''' 'Retrieve all records that end with the text: ense
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%ense")
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecordLike(spCategory)
	''' 'Retrieve all records that have a single characeter in a specific location
	''' 'Ex. H_nt will match: Hant, Hent, Hint, Hont, Hunt, etc...
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "H_nt")
	''' Dim dsfData As clsDsiInventoryCheckIn = clsDbiInventoryCheckIn.GetRecordLike(spCategory)
	''' 
	''' Use GetDataTableSort to return sorted results
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryCheckIn

		'Declare variables
		Dim dsiInventoryCheckIn As clsDsiInventoryCheckIn
		' String values get LIKE and all others get "=". For example, @InventoryCheckInUsername =
		' "j%" and @JobID = 12 give "WHERE [InventoryCheckInUsername] LIKE
		' @InventoryCheckInUsername AND [JobID] = @JobID".
		Dim alstrWhere As New List(Of String)
		' The choice follows the runtime type of Value, not its SqlDbType. A numeric key passed as
		' the text "12" gets LIKE. A value of Nothing or DBNull.Value gets "=", which under
		' default ANSI_NULLS matches no row where the column is NULL.
		Dim spParam As SqlParameter
		' Every string is treated as a pattern, so '%', '_' and '[' in the search text act as
		' wildcards. A string with no wildcard characters behaves as an exact match.
		Dim strSQL As String
		' New SqlParameter objects are needed on each call, since they are added to this command's
		' collection.

		' A missing '@' is thrown inside this block and reaches the caller wrapped in an
		' ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Checked before the name is turned into a column, so no query is sent with a
					' bad name.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Check how the item should be evaluated
				If TypeOf spParam.Value Is String Then
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				'Open the connection
				scConnection.Open()
				'Use a using block to ensure that objects are disposed
				Using scCommand = New SqlCommand(strSQL, scConnection)
					'Add the parameters to the command
					scCommand.Parameters.AddRange(aspParams)
					'Use a using block to ensure that objects are disposed
					Using sdaAdapter = New SqlDataAdapter(scCommand)
						'Fill the dataset
						dsiInventoryCheckIn = New clsDsiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dsiInventoryCheckIn, "iInventoryCheckIn")
					End Using
				End Using
				'Close the connection
				scConnection.Close()
			End Using


		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetRecord: Error retrieving data from table ""iInventoryCheckIn"": " _
				& excError.Message, excError)

		End Try

		'Reeturn the dataset
		Return dsiInventoryCheckIn

	End Function


#End Region


#Region "GetDataRow"

	'**********************************************************************
	''' <summary>This function returns a single data row.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <returns>A single data row, containing the requested row.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriInventoryCheckIn

		'Declare objects
		Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
		' There is no WHERE and no ORDER BY, so the row returned is whichever one the server sends
		' first. It may differ between calls.
		Dim strSQL As String
		' The caller owns scConnection and this method never disposes it. If it is passed closed,
		' Fill opens it and closes it again.
		' Only Rows(0) is kept, and an empty table gives Nothing. The DirectCast relies on
		' clsDtiInventoryCheckIn producing clsDriInventoryCheckIn rows. Any other row type throws
		' InvalidCastException, which is wrapped like any other error.

		' ThreadAbortException is rethrown unchanged. Every other failure becomes an
		' ApplicationException with the original as InnerException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					Using dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dtiInventoryCheckIn)

						'Verify a row was returned
						If dtiInventoryCheckIn.Rows.Count > 0 Then
							'Read the data row
							driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
						End If

					End Using
				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data row
		Return driInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a single data row.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A single data row, containing the requested row.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRow(scConnection, spCategory)
	''' Or: clsDbiInventoryCheckIn.GetDataRow(scConnection, spCategory, spVendor, spCodedOn)
	''' Partial matches are not allowed. Fields must match exactly, If an incomplete
	''' search is performed, use GetDataRowLike. Alternatively, Use GetDataTableSort to
	''' return the data rows in a particular order.
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn

		'Declare objects
		Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
		' The conditions are exact matches joined with AND. When several rows match, only the
		' first is returned, and without ORDER BY which one is not fixed.
		Dim alstrWhere As New List(Of String)
		' The name without its '@' is used as the column name, so "@JobID" filters [JobID].
		Dim spParam As SqlParameter
		Dim strSQL As String
		' The parameter objects are added to this command's collection, so create new ones for
		' each call. scConnection is not closed here.
		' The result is Nothing when no row matches. Callers must test for Nothing rather than
		' expect an exception.

		' The name check below throws inside this block, so the caller sees it wrapped in an
		' ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Every parameter is validated before the command is built.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Add the where clause
				alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddRange(aspParams)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					Using dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dtiInventoryCheckIn)

						'Verify a row was returned
						If dtiInventoryCheckIn.Rows.Count > 0 Then
							'Read the data row
							driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
						End If

					End Using
				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data row
		Return driInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a single data row. Allows partial text matches.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A single data row, containing the requested row.</returns>
	''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory)
	''' Or: clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory, spVendor, spCodedOn)
	''' Partial matches are allowed:
	''' 'Retrieve a record that starts with the text: Ex
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "Ex%")
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory)
	''' 'Retrieve a record that contains the text: old
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%old%")
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory)
	''' 'Retrieve a record that ends with the text: ish
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%ish")
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory)
	''' 'Retrieve a single record that has a single characeter in a specific location
	''' 'Ex. H_nt will match: Hant, Hent, Hint, Hont, Hunt, etc...
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "H_nt")
	''' Dim drfData As clsDriInventoryCheckIn = clsDbiInventoryCheckIn.GetDataRowLike(scConnection, spCategory)
	''' 
	''' Use GetDataTableSort to return the data rows in a particular order.
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryCheckIn

		'Declare objects
		Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
		' Strings get LIKE and other values get "="; for example, @InventoryCheckInNote =
		' "%damaged%" gives "[InventoryCheckInNote] LIKE @InventoryCheckInNote". Only the first
		' matching row is kept.
		Dim alstrWhere As New List(Of String)
		' The test is on the runtime type of Value. Nothing or DBNull.Value falls to "=" and so
		' never matches a NULL column under default ANSI_NULLS.
		Dim spParam As SqlParameter
		Dim strSQL As String
		' New SqlParameter objects are needed on each call. The connection belongs to the caller
		' and stays open.
		' Nothing is returned when no row matches the patterns.

		' Errors from the name check and from the server both leave as an ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Validated before the name is turned into a column.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Check how the item should be evaluated
				If TypeOf spParam.Value Is String Then
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddRange(aspParams)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					Using dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dtiInventoryCheckIn)

						'Verify a row was returned
						If dtiInventoryCheckIn.Rows.Count > 0 Then
							'Read the data row
							driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
						End If

					End Using
				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data row
		Return driInventoryCheckIn

	End Function


	''**********************************************************************
	'''' <summary>This function returns a single data row.</summary>
	'''' <param name="scConnection">An open database connection.</param>
	'''' <param name="lngInventoryCheckInID">The primary key of a row to be retrieved.</param>
	'''' <returns>A single data row, containing the requested row.</returns>
	'''' <exception cref="DBConcurrencyException">When the row has been deleted.</exception>
	'''' <exception cref="ApplicationException">If the program was unable to get the row.</exception>
	'''' <remarks>
	'''' This function would normally be used in a loop where the connection is passed
	'''' to this function before looping through each item that needs info from table InventoryCheckIn
	'''' This saves opening and closing the databse each time through the loop, which
	'''' greatly improves performance.
	'''' The key is: Open connection    SQL 
	'''' ...loop...	Loop 1...        |Server|
	'''' ...loop...	Loop 2...        |Action|
	'''' ...loop...	This one...      |Occurs|
	'''' ...loop...	Last one...      |Here  |
	'''' Close connection            SQL 
	'''' </remarks>
	'***********************************************************************
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
		ByVal lngInventoryCheckInID As System.Int64) As clsDbiInventoryCheckIn.clsDriInventoryCheckIn

		'Declare objects
		Dim driInventoryCheckIn As clsDriInventoryCheckIn = Nothing
		' The key is sent with AddWithValue, so the parameter type follows the Int64 value.
		Dim strSQL As String
		' Sharing one open connection across a loop avoids opening one per lookup. If scConnection
		' is passed closed, Fill opens it and closes it again, so its state is left as found.
		' The result is Nothing when no row has the key.

		' ThreadAbortException passes through. Anything else is wrapped in an ApplicationException
		' naming GetDataRow.
		Try
			'Assign a value to the SQL string
			strSQL = _
						"SELECT " & _
							"[InventoryCheckInID], " & _
							"[InventoryItemTrackingID], " & _
							"[InventoryCheckInDate], " & _
							"[InventoryCheckInNote], " & _
							"[InventoryCheckInQuantity], " & _
							"[InventoryCheckInUsername], " & _
							"[JobID], " & _
							"[InventoryCheckInFrom] " & _
						"FROM [iInventoryCheckIn] " & _
						"WHERE [InventoryCheckInID] = @InventoryCheckInID"


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddWithValue("@InventoryCheckInID", lngInventoryCheckInID)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					Using dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
						'Fill the dataset
						sdaAdapter.Fill(dtiInventoryCheckIn)

						'Verify a row was returned
						If dtiInventoryCheckIn.Rows.Count > 0 Then
							'Read the data row
							driInventoryCheckIn = DirectCast(dtiInventoryCheckIn.Rows(0), clsDriInventoryCheckIn)
						End If
					End Using
				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataRow: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data row
		Return driInventoryCheckIn

	End Function


#End Region


#Region "GetDataTable"

	'**********************************************************************
	''' <summary>Returns a data table with the data. Sorted by primary key.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <returns>A data table containing the requested data.</returns>
	''' <exception cref="ApplicationException">If the program was unable to get the data.</exception>
	'**********************************************************************
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) _
		As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

		'Declare objects
		Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
		' Every row is returned. No ORDER BY is sent; use GetDataTableSort for a guaranteed order.
		Dim strSQL As String
		' An empty table yields an empty clsDtiInventoryCheckIn, never Nothing. The caller's
		' connection is not closed here.

		' Failures reach the caller as an ApplicationException with the original as
		' InnerException.
		Try
			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
					'Fill the dataset
					sdaAdapter.Fill(dtiInventoryCheckIn)

				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data table
		Return dtiInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a sorted data table.</summary>
	''' <param name="strOrderBy">Indicates the order that the data should be returned in.</param>
	''' <param name="scConnection">An open database connection.</param>
	''' <returns>A data table containing the requested data.</returns>
	''' <exception cref="ApplicationException">If the program was unable to get the data.</exception>
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection) As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

		'Declare objects
		Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
		' strOrderBy is written into the SQL text, because ORDER BY column names cannot be
		' parameters. ValidateOrderBy limits it to column names and ASC/DESC, so it must run
		' before the concatenation.
		Dim strSQL As String
		' If scConnection is passed closed, Fill opens and closes it. Otherwise it stays open for
		' the caller.

		' An invalid sort is thrown inside this block before any query is sent, and arrives
		' wrapped in a second ApplicationException. A name that fits the pattern but is not a
		' column fails only at the server, as a wrapped SqlException.
		Try
			'Verify the order by clause
			ValidateOrderBy(strOrderBy)

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn] " & _
				"ORDER BY " & strOrderBy


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
					'Fill the dataset
					sdaAdapter.Fill(dtiInventoryCheckIn)

				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data table
		Return dtiInventoryCheckIn
	End Function


	'**********************************************************************
	''' <summary>Returns a filtered data table for data entry.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A data table containing the requested data.</returns>
	''' <exception cref="ApplicationException">If the program was unable to get the data.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTable(scConnection, spCategory)
	''' Or: clsDbiInventoryCheckIn.GetDataTable(scConnection, spCategory, spVendor, spCodedOn)
	''' Partial matches are not allowed. Fields must match exactly, If an incomplete
	''' search is performed, use GetDataTableLike. Alternatively, Use GetDataTableSort to
	''' return the data rows in a particular order.
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

		'Declare objects
		Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
		' Exact-match conditions joined with AND. For example, @JobID = 12 gives "WHERE [JobID] =
		' @JobID"; with no parameters, every row is returned.
		Dim alstrWhere As New List(Of String)
		' The parameter name without '@' is used as the column name.
		Dim spParam As SqlParameter
		Dim strSQL As String
		' Parameter objects are added to this command's collection, so pass new ones each call.
		' An empty result is an empty table, not Nothing.

		' The name check throws inside this block and arrives wrapped in an ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Every name is checked before any SQL is sent.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Add the where clause
				alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddRange(aspParams)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
					'Fill the dataset
					sdaAdapter.Fill(dtiInventoryCheckIn)

				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data table
		Return dtiInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>This function returns a sorted and filtered data table for data entry.</summary>
	''' <param name="strOrderBy">Indicates the order that the data should be returned in.</param>
	''' <param name="scConnection">An open database connection.</param>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A data table containing the requested data.</returns>
	''' <exception cref="ApplicationException">If the program was unable to get the data.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableSort(strOrderBy, scConnection, spCategory)
	''' Or: clsDbiInventoryCheckIn.GetDataTableSort(strOrderBy, scConnection, spCategory, spVendor, spCodedOn)
	''' Partial matches are not allowed. Fields must match exactly, If an incomplete
	''' search is performed, use GetDataTableLike.
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

		'Declare objects
		Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
		' WHERE must come before ORDER BY in the text. For example, @JobID with
		' "[InventoryCheckInDate] DESC" gives "... WHERE [JobID] = @JobID ORDER BY
		' [InventoryCheckInDate] DESC".
		Dim alstrWhere As New List(Of String)
		Dim spParam As SqlParameter
		' Parameter names are checked before the sort text, so a bad name is reported first.
		' ValidateOrderBy must stay ahead of the line that appends strOrderBy.
		Dim strSQL As String
		' New parameter objects are needed for each call, since they join this command's
		' collection.

		' Both validation failures are thrown inside this block and leave wrapped in an
		' ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"


			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' A bad name stops the method before the sort text is even checked.
					Throw New ApplicationException("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If

				'Add the where clause
				alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If

			'Verify the order by clause
			ValidateOrderBy(strOrderBy)

			'Add the order by clause
			strSQL &= " ORDER BY " & strOrderBy


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddRange(aspParams)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
					'Fill the dataset
					sdaAdapter.Fill(dtiInventoryCheckIn)

				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data table
		Return dtiInventoryCheckIn
	End Function

	'**********************************************************************
	''' <summary>Returns a filtered data table for data entry. Allows partial text matches.</summary>
	''' <param name="scConnection">An open database connection.</param>
	''' <param name="aspParams">Optional SQL Parameter array.</param>
	''' <returns>A data table containing the requested data.</returns>
	''' <exception cref="ApplicationException">If the program was unable to get the data.</exception>
	''' <remarks>
	''' To use optional SQL Parameters, first create the parameters
	''' then pass them to the function. The WHERE clause will be generated
	''' dynamically by this function.
	''' The parameter must start with @ and exactly match a case-sensitive
	''' version of the field name. Example:
	''' 'Setup search parameter
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", Me.txtSearchCategory.Text)
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory)
	''' Or: clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory, spVendor, spCodedOn)
	''' Partial matches are allowed:
	''' 'Retrieve all records that start with the text: Comm
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "Comm%")
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory)
	''' 'Retrieve all records that contain the text: sat
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%sat%")
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory)
	''' 'Retrieve all records that end with the text: tion
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "%tion")
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory)
	''' 'Retrieve all records that have a single characeter in a specific location
	''' 'Ex. c_ll will match: call, cell, cull, etc...
	''' Dim spCategory As New SqlClient.SqlParameter("@Category", "c_ll")
	''' Dim dtfData As clsDtiInventoryCheckIn = clsDbiInventoryCheckIn.GetDataTableLike(scConnection, spCategory)
	''' 
	''' Use GetDataTableSort to return sorted results
	''' </remarks>
	'**********************************************************************
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDbiInventoryCheckIn.clsDtiInventoryCheckIn

		'Declare objects
		Dim dtiInventoryCheckIn As clsDtiInventoryCheckIn
		' Strings get LIKE and other values get "=", all joined with AND. For example, "Comm%" on
		' @InventoryCheckInNote with @JobID = 12 returns rows for job 12 whose note starts with
		' "Comm".
		Dim alstrWhere As New List(Of String)
		' The runtime type of Value decides the operator. Nothing or DBNull.Value gets "=", which
		' matches no NULL column.
		Dim spParam As SqlParameter
		' String values are patterns, so '%', '_' and '[' in user text act as wildcards.
		Dim strSQL As String
		' Parameter objects join this command's collection, so create new ones each call.

		' Failures, including a missing '@', reach the caller as an ApplicationException.
		Try

			'Assign a value to the SQL string
			strSQL = _
				"SELECT " & _
					"[InventoryCheckInID], " & _
					"[InventoryItemTrackingID], " & _
					"[InventoryCheckInDate], " & _
					"[InventoryCheckInNote], " & _
					"[InventoryCheckInQuantity], " & _
					"[InventoryCheckInUsername], " & _
					"[JobID], " & _
					"[InventoryCheckInFrom] " & _
				"FROM [iInventoryCheckIn]"

			'Loop through each parameter
			For Each spParam In aspParams
				'Check the name
				If Not spParam.ParameterName.StartsWith("@") Then
					' Validated before the name becomes a column.
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				'Check how the item should be evaluated
				If TypeOf spParam.Value Is String Then
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add the where clause
					alstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Check for a where clause
			If alstrWhere.Count > 0 Then
				'Add the where clauses
				strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			End If


			'Use a using block to ensure that objects are disposed
			Using scCommand = New SqlCommand(strSQL, scConnection)
				'Add the parameters to the command
				scCommand.Parameters.AddRange(aspParams)
				'Use a using block to ensure that objects are disposed
				Using sdaAdapter = New SqlDataAdapter(scCommand)
					'Fill the dataset
					dtiInventoryCheckIn = New clsDtiInventoryCheckIn()
					'Fill the dataset
					sdaAdapter.Fill(dtiInventoryCheckIn)

				End Using
			End Using

		Catch excError As Threading.ThreadAbortException
			'Allow the form to be aborted
			Throw

		Catch excError As Exception
			'Display the error message
			Throw New ApplicationException( _
				"clsDbiInventoryCheckIn.GetDataTable: Error retrieving data from table ""iInventoryCheckIn"": " _
					& excError.Message, excError)

		End Try

		'Return the data table
		Return dtiInventoryCheckIn

	End Function


	'**********************************************************************
	''' <summary>Verifies that an order by clause only holds column names and sort directions.</summary>
	''' <param name="strOrderBy">The order by clause to check.</param>
	''' <exception cref="ApplicationException">If the clause holds anything else.</exception>
	'**********************************************************************
	Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

		'Check the clause
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, _
				"^\s*\[?[A-Za-z_][A-Za-z0-9_]*\]?(\s+(ASC|DESC))?\s*(,\s*\[?[A-Za-z_][A-Za-z0-9_]*\]?(\s+(ASC|DESC))?\s*)*$", _
				RegexOptions.IgnoreCase) Then
			' The clause must be one or more comma-separated identifiers, each optionally in
			' brackets and followed by ASC or DESC, in any case. For example,
			' "[InventoryCheckInDate] DESC, JobID" passes, while "JobID; SELECT 1", "JobID + 1",
			' an empty string and Nothing are rejected.
			Throw New ApplicationException("Invalid sort order: " & strOrderBy)
		End If

	End Sub


#End Region


#End Region


End Class
