Imports System.Data.SqlClient


Partial Friend NotInheritable Class clsDbiRecertification

#Region "Select"

	'*****************************************************************************************************
	'Procedure:		CheckOrderBy
	'Params:		strOrderBy (I) - String - The ORDER BY list.
	'Returns:		String - The ORDER BY list, if it only holds column names with optional ASC or DESC.
	'*****************************************************************************************************
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' One ORDER BY entry is either a bracketed name (any characters except ']') or a run of
		' word characters. It may have dotted parts, and may end in ASC or DESC after at least one
		' whitespace character. "[dbo].[iRecertification].[JobID] DESC" matches as a single entry.
		Const strColumn As String = "(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?"
		' The whole string must be one or more entries separated by commas, with optional
		' whitespace around them. IgnoreCase lets "asc" and "desc" through. Nothing or an empty
		' string holds no entry and is rejected. "JobID DESC, [RecertificationDate]" passes, while
		' "JobID DESC DESC" and any list holding a semicolon, quote, parenthesis or function call
		' fails. A bare number such as "2" also passes, and SQL Server then sorts by the second
		' column of the select list.
		If (strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase)) Then
			' Every caller reaches this inside its Try block, so callers receive this exception
			' wrapped in an ApplicationException, with this one as the inner exception.
			Throw New ArgumentException("Invalid ORDER BY list: " & strOrderBy)
		End If
		' The input is returned unchanged, whitespace included, so the caller appends exactly the
		' text that was checked.
		Return strOrderBy
	End Function

	'*****************************************************************************************************
	'Procedure:		GetDataTable
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification with all Recertification objects in the database meeting the criteria specified by aspParams.
	'*****************************************************************************************************
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
		' With an empty aspParams no WHERE clause is added and every row of iRecertification is
		' returned. Otherwise each parameter becomes an exact-match condition on the column of the
		' same name, and all conditions are joined with AND.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			' A Nothing entry in aspParams throws a NullReferenceException here, which the catch
			' below wraps like any other error.
			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				' The leading '@' is required because the name serves both as the SQL placeholder
				' and, with the '@' removed, as the column name.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' Trim removes every leading and trailing '@', so "@JobID" produces "[JobID] =
				' @JobID". The column must exist in iRecertification, or the server rejects the
				' query when Fill runs. A DBNull value is compared with '=' and, under SQL
				' Server's default ANSI_NULLS setting, matches no row.
				lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If (lstWHEREClauses.Count > 0) Then
				' With two parameters this gives " WHERE [JobID] = @JobID AND [ContactID] =
				' @ContactID".
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				' An SqlParameter already held by another SqlParameterCollection makes AddRange
				' throw an ArgumentException, so each call needs its own parameter objects.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					' Fill opens scConnection if it is closed and closes it again afterwards, and
					' leaves an already open connection open. Columns are matched to the typed
					' table by name, so the select list has to keep the typed table's column
					' names. No matching row leaves the table empty rather than returning Nothing.
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' A thread abort is rethrown as it is so that it is not wrapped in an
			' ApplicationException; the runtime would raise it again at the end of the catch block
			' anyway.
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataTableSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification ordered by "strOrderBy" with all Recertification objects in the database meeting the criteria specified by aspParams.
	'*****************************************************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
		' Same filtering as GetDataTable. The ORDER BY is appended after the WHERE clause, which
		' is the order SQL Server requires.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			' strOrderBy cannot be sent as a parameter, so it is checked before being concatenated
			' into the SQL. The check runs before the command is created, so a rejected list never
			' reaches the server.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				' Parameters are attached only after the text is complete; the placeholders in the
				' WHERE clause must match these names exactly.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataTableLike
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification with all Recertification objects in the database meeting the criteria specified by aspParams.
	'				Parameters are joined together with AND.  The parameters are LIKE patterns
	'for text fields and exact values for other fields.
	'*****************************************************************************************************
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
		' String values are matched with LIKE, so '%' and '_' in a value act as wildcards and '['
		' starts a character set. A string without wildcards must still match the whole column
		' value. Values of other types are compared with '='. An empty aspParams returns every
		' row.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If

				' The branch depends on the runtime type of Value, not on the parameter's
				' SqlDbType. A text column given a non-String value, such as DBNull, therefore
				' gets '='.
				If (TypeOf (spParam.Value) Is String) Then
					' "@RecertificationNote" with the value "%crack%" produces
					' "[RecertificationNote] LIKE @RecertificationNote" and finds notes containing
					' that text anywhere.
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Dates, GUIDs and numbers need an exact value; wildcards have no meaning
					' here.
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataTableLikeSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification ordered by "strOrderBy" with all Recertification objects in the database meeting the criteria specified by aspParams.
	'				Parameters are joined together with AND.  The parameters are LIKE patterns
	'for text fields and exact values for other fields.
	'*****************************************************************************************************
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiRecertification
		' Combines the LIKE filtering of GetDataTableLike with the checked ORDER BY of
		' GetDataTableSort.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If

				' Same rule as GetDataTableLike: only a String value switches the condition to
				' LIKE.
				If (TypeOf (spParam.Value) Is String) Then
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			' The ORDER BY goes after the joined WHERE clause and is checked before being
			' concatenated, because it cannot be passed as a parameter.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataTable
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				guidRecertificationID (I) - Guid - ID to retrieve.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification with the Recertification object specified by the guidRecertificationID.
	'*****************************************************************************************************
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidRecertificationID As Guid) As clsDtiRecertification
		' The ID is always sent as a parameter, so no caller text enters this query. An ID with no
		' row gives an empty table, not Nothing.
		Try

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]" & _
			                              " WHERE [RecertificationID] = @RecertificationID"

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand
				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.

				' AddWithValue infers the uniqueidentifier type from the Guid value; the name must
				' match the placeholder in strSQL.
				cmdToExecute.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)	'Add as parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					' Fill opens and closes scConnection as in the filtered overloads.
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataTableSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				guidRecertificationID (I) - Guid - ID to retrieve.
	'Returns:		clsDtiRecertification - Data table to fill.
	'Description:	Fills and returns a clsDtiRecertification ordered by "strOrderBy" with the Recertification object specified by the guidRecertificationID.
	'*****************************************************************************************************
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidRecertificationID As Guid) As clsDtiRecertification
		' The ORDER BY only orders rows sharing the given ID. CheckOrderBy runs while strSQL is
		' initialised inside the Try, so a rejected list is wrapped like any other error.
		Try

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]" & _
			                              " WHERE [RecertificationID] = @RecertificationID" & _
			                              " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand
				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.

				' Same uniqueidentifier parameter as the unsorted ID lookup.
				cmdToExecute.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)	'Add as parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dtToReturn As clsDbiRecertification.clsDtiRecertification
					dtToReturn = New clsDbiRecertification.clsDtiRecertification
					daAdapter.Fill(dtToReturn)
					Return dtToReturn			'Return the newly filled data table.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSet
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification with all Recertification objects in the database.
	'*****************************************************************************************************
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiRecertification
		' Reads every row of iRecertification without any filter, into a data set instead of a
		' lone table.
		Try

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					' Rows go into the data set table named "iRecertification". If
					' clsDsiRecertification holds no table by that name, Fill adds a new untyped
					' one, so the name must stay in step with the typed data set.
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Rethrown unwrapped for the same reason as in GetDataTable.
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSetSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification ordered by "strOrderBy" with all Recertification objects in the database.
	'*****************************************************************************************************
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiRecertification
		Try

			' CheckOrderBy is called while the SQL text is built, before any command exists, so a
			' rejected list never reaches the server and is wrapped by the catch below.
			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]" & _
			                              " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					' Same table name rule as GetDataSet: rows land in "iRecertification".
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSet
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification with all Recertification objects in the database meeting the criteria specified by aspParams.
	'*****************************************************************************************************
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
		' Same exact-match filtering as the GetDataTable overload with parameters. An empty
		' aspParams returns every row.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				' The '@' prefix is required because the column name is derived from the parameter
				' name.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' "@ContactID" produces "[ContactID] = @ContactID"; every condition uses '=', even
				' for String values.
				lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				' Each SqlParameter can belong to only one parameter collection, so callers pass
				' new parameter objects on every call.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSetSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification ordered by "strOrderBy" with all Recertification objects in the database meeting the criteria specified by aspParams.
	'*****************************************************************************************************
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
		' Exact-match filtering with a checked ORDER BY appended after the WHERE clause.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			' The list is checked before concatenation; a rejected list throws inside the Try and
			' is wrapped in an ApplicationException.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSetLike
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification with all Recertification objects in the database meeting the criteria specified by aspParams.
	'				Parameters are joined together with AND.  The parameters are LIKE patterns
	'for text fields and exact values for other fields.
	'*****************************************************************************************************
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
		' String values become LIKE patterns, where '%' and '_' are wildcards; all other values
		' are compared with '='. Conditions are joined with AND.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If

				' The choice rests on the runtime type of Value alone, so DBNull or a non-String
				' value on a text column gets '='.
				If (TypeOf (spParam.Value) Is String) Then
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function
	
	'*****************************************************************************************************
	'Procedure:		GetDataSetLikeSort
	'Params:		scConnection (I) - SqlClient.SqlConnection - SqlConnection to use for all queries and commands.
	'				aspParams (I) - ParamArray of SqlClient.SqlParameter - The parameters.
	'Returns:		clsDsiRecertification - Data set to fill.
	'Description:	Fills and returns a clsDsiRecertification ordered by "strOrderBy" with all Recertification objects in the database meeting the criteria specified by aspParams.
	'				Parameters are joined together with AND.  The parameters are LIKE patterns
	'for text fields and exact values for other fields.
	'*****************************************************************************************************
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification
		' Combines the LIKE filtering of GetDataSetLike with the checked ORDER BY of
		' GetDataSetSort.
		Try

			Dim lstWHEREClauses As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQL As String = "SELECT [RecertificationID], " & _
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
			                              "[RecertificationNote] " & _
			                              "FROM [iRecertification]"

			For Each spParam In aspParams		'Go through all parameters to build the WHERE clauses.
				If (Not spParam.ParameterName.StartsWith("@")) Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If

				If (TypeOf (spParam.Value) Is String) Then
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWHEREClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If (lstWHEREClauses.Count > 0) Then
				strSQL &= " WHERE " & Join(lstWHEREClauses.ToArray, " AND ")
			End If

			' The ORDER BY must follow the WHERE clause and is only appended after CheckOrderBy
			' accepts it.
			strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using cmdToExecute As SqlCommand = scConnection.CreateCommand

				cmdToExecute.CommandText = strSQL		'Set the Command text (the SQL) to strSQL.
				cmdToExecute.Parameters.AddRange(aspParams)	'Add the parameters.

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

					Dim dsToReturn As clsDsiRecertification

					dsToReturn = New clsDsiRecertification		'Fill the data set.
					daAdapter.Fill(dsToReturn, "iRecertification")

					Return dsToReturn			'Return the data set.

				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			'Throw a new error that includes the message from the error that occurs.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
