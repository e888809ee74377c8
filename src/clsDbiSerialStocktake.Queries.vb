Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiSerialStocktake

#Region " Data-Access Methods "
#Region " Get Records "
#Region " Get Data Table "

	' Ensures that the ORDER BY text is only a list of columns, each optionally followed by ASC or DESC.
	Private Shared Sub ValidateSerialStocktakeOrderBy(ByVal strOrderBy As String)
		' The ORDER BY text cannot be passed as a SqlParameter, so it is spliced into the SQL and
		' is limited to column names made of word characters, brackets and dots, each with an
		' optional ASC or DESC, separated by commas. For example, "SerialStocktakeDate DESC,
		' [SerialStocktakeCode]" passes, while an empty string, a semicolon, quotes, spaces inside
		' a name, parentheses or a function call fail.
		If Not Regex.IsMatch(strOrderBy, "^\s*[\w\[\]\.]+(\s+(ASC|DESC))?(\s*,\s*[\w\[\]\.]+(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
			' Every caller runs this inside its Try block. Callers therefore receive it wrapped in
			' a second ApplicationException, with this one as InnerException. A Nothing strOrderBy
			' makes Regex.IsMatch throw ArgumentNullException, which is wrapped the same way.
			Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
		End If
	End Sub

	' Returns a strongly-typed DataTable containing all of the records in the table "iSerialStocktake".
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiSerialStocktake
		' Every failure in the method leaves as an ApplicationException with the original
		' exception as InnerException. This includes a rejected ORDER BY, a bad parameter name,
		' and any connection or query error. The Using blocks release the connection, command and
		' adapter on both paths.
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a collection to hold the query's conditions.
			Dim aList As New List(Of String)
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Iterate through the parameters and build the WHERE clause.
			For Each aspParam As SqlParameter In aspParams
				' The parameter name doubles as the column name. "@SerialStocktakeCode" becomes
				' "[SerialStocktakeCode] LIKE @SerialStocktakeCode", so each name must be a column
				' of iSerialStocktake prefixed by "@". Trim removes "@" from both ends of the
				' name. The check runs before any connection is opened, so a bad name fails
				' without touching the database.
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 aspParam.ParameterName)
				End If
				' Only the runtime type of Value chooses LIKE or "=", not the column's type. A
				' DBNull.Value gets "= @name", and under the default ANSI_NULLS setting that
				' matches no rows rather than rows holding NULL.
				If TypeOf aspParam.Value Is String Then
					' A String value is treated as a pattern, so the caller supplies the
					' wildcards. "ABC%" matches every value starting with ABC, while "ABC" with no
					' wildcard matches only ABC. Any "_" or "%" inside the value also acts as a
					' wildcard.
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
				Else
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
				End If
			Next
			' If conditions were given then insert them into the SQL statement.
			If aList.Count > 0 Then
				' Conditions are joined with AND, so a row must satisfy every parameter. With no
				' parameters there is no WHERE clause and every row of the table is returned.
				strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			End If
			' Append the ORDER BY clause.
			strSQL &= " ORDER BY " & strOrderBy

			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Add the select parameters to the database command.
					sqlCommand.Parameters.AddRange(aspParams)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data table.
						GetDataTableLikeSort = New clsDtiSerialStocktake
						' Copy the data from the database into the newly-created datatable.
						sqlDataAdapter.Fill(GetDataTableLikeSort)
					End Using
				End Using

				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrowing keeps a thread abort as ThreadAbortException. Otherwise the general
			' handler below would turn it into an ApplicationException.
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataTable containing all of the records in the table "iSerialStocktake".
	'	The "WHERE" clause ensures that only records whose primary-key fields match the given parameters are returned.
	Friend Shared Function GetDataTable(ByVal guidSerialStocktakeID As System.Guid) As clsDtiSerialStocktake
		' The filter is only on SerialStocktakeID, passed as a parameter. When no row matches, the
		' result is an empty typed table, not Nothing.
		Try
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake" matching the given primary key fields.
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Set the parameters' values.
					sqlCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data table.
						GetDataTable = New clsDtiSerialStocktake
						' Copy the data from the database into the newly-created datatable.
						sqlDataAdapter.Fill(GetDataTable)
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataTable containing all of the records in the table "iSerialStocktake".
	'	The "WHERE" clause ensures that only records whose primary-key fields match the given parameters are returned.
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidSerialStocktakeID As System.Guid) As clsDtiSerialStocktake
		' Validation happens before the SQL string is built, so a rejected ORDER BY never reaches
		' the server. The key filter stays a parameter, so strOrderBy is the only text spliced in.
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake" matching the given primary key fields.
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID ORDER BY " & strOrderBy
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Set the parameters' values.
					sqlCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data table.
						GetDataTableSort = New clsDtiSerialStocktake
						' Copy the data from the database into the newly-created datatable.
						sqlDataAdapter.Fill(GetDataTableSort)
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

#End Region
#Region " Data Set "

	' Returns a strongly-typed DataSet containing all of the records in the table "iSerialStocktake".
	Friend Shared Function GetDataSet() As clsDsiSerialStocktake
		' Fill is given the table name "iSerialStocktake" so the rows land in the typed dataset's
		' table of that name. Under the adapter's default schema handling, any other name would
		' add a separate untyped table and leave the typed one empty.
		Try
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSet = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSet, "iSerialStocktake")
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing all of the records in the table "iSerialStocktake".
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiSerialStocktake
		' The ORDER BY is validated first. The rest of the method matches GetDataSet with no
		' filter, so every row is returned in the requested order.
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] ORDER BY " & strOrderBy
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSetSort = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSetSort, "iSerialStocktake")
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	' The "WHERE" clause ensures that only records matching the given parameters are returned.
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiSerialStocktake
		' An empty parameter list returns the whole table, the same as the parameterless
		' GetDataSet.
		Try
			' Create a collection to hold the query's conditions.
			Dim aList As New List(Of String)
			' Create a Transact-SQL SELECT command that returns some records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Iterate through the parameters and build the WHERE clause.
			For Each aspParam As SqlParameter In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 aspParam.ParameterName)
				End If
				' Unlike the Like variants, every value here is compared with "=", strings
				' included. A "%" or "_" inside a string value is therefore matched literally, not
				' as a wildcard.
				aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
			Next
			' If conditions were given then insert them into the SQL statement.
			If aList.Count > 0 Then
				strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			End If

			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Add the select parameters to the database command.
					sqlCommand.Parameters.AddRange(aspParams)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSet = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSet, "iSerialStocktake")
					End Using
				End Using

				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	' The "WHERE" clause ensures that only records matching the given parameters are returned.
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiSerialStocktake
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a collection to hold the query's conditions.
			Dim aList As New List(Of String)
			' Create a Transact-SQL SELECT command that returns some records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Iterate through the parameters and build the WHERE clause.
			For Each aspParam As SqlParameter In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 aspParam.ParameterName)
				End If
				' As in GetDataSet, every condition uses "=", even for string values. Only the
				' ORDER BY is added on top.
				aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
			Next
			' If conditions were given then insert them into the SQL statement.
			If aList.Count > 0 Then
				strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			End If
			' Append the ORDER BY clause.
			strSQL &= " ORDER BY " & strOrderBy

			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Add the select parameters to the database command.
					sqlCommand.Parameters.AddRange(aspParams)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSetSort = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSetSort, "iSerialStocktake")
					End Using
				End Using

				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	' The "WHERE" clause ensures that only records matching the given parameters are returned.
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiSerialStocktake
		' The SqlParameter objects are added to this command's collection and nothing here removes
		' them. Each call therefore needs new parameter instances, because SqlClient rejects a
		' parameter that already belongs to another command's collection.
		Try
			' Create a collection to hold the query's conditions.
			Dim aList As New List(Of String)
			' Create a Transact-SQL SELECT command that returns some records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Iterate through the parameters and build the WHERE clause.
			For Each aspParam As SqlParameter In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 aspParam.ParameterName)
				End If
				' String values become LIKE patterns and all other values use "=", the same as in
				' GetDataTableLikeSort.
				If TypeOf aspParam.Value Is String Then
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
				Else
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
				End If
			Next
			' If conditions were given then insert them into the SQL statement.
			If aList.Count > 0 Then
				strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			End If

			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Add the select parameters to the database command.
					sqlCommand.Parameters.AddRange(aspParams)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSetLike = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSetLike, "iSerialStocktake")
					End Using
				End Using

				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	' The "WHERE" clause ensures that only records matching the given parameters are returned.
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiSerialStocktake
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a collection to hold the query's conditions.
			Dim aList As New List(Of String)
			' Create a Transact-SQL SELECT command that returns some records of the table "iSerialStocktake".
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake]"
			' Iterate through the parameters and build the WHERE clause.
			For Each aspParam As SqlParameter In aspParams
				If Not aspParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
					 "Parameter name missing leading '@'. Parameter: " & _
					 aspParam.ParameterName)
				End If
				' String values become LIKE patterns and all other values use "=". The validated
				' ORDER BY is then appended after the WHERE clause.
				If TypeOf aspParam.Value Is String Then
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] LIKE " & aspParam.ParameterName)
				Else
					aList.Add("[" & aspParam.ParameterName.Trim("@"c) & "] = " & aspParam.ParameterName)
				End If
			Next
			' If conditions were given then insert them into the SQL statement.
			If aList.Count > 0 Then
				strSQL &= " WHERE " & Join(aList.ToArray, " AND ")
			End If
			' Append the ORDER BY clause.
			strSQL &= " ORDER BY " & strOrderBy

			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Add the select parameters to the database command.
					sqlCommand.Parameters.AddRange(aspParams)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSetLikeSort = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSetLikeSort, "iSerialStocktake")
					End Using
				End Using

				' Close the connection.
				sqlConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	'	The "WHERE" clause ensures that only records whose primary-key fields match the given parameters are returned.
	Friend Shared Function GetDataSet(ByVal guidSerialStocktakeID As System.Guid) As clsDsiSerialStocktake
		' This is the same key lookup as GetDataTable(Guid), but the rows are filled into the
		' "iSerialStocktake" table of a typed dataset. No match leaves that table empty.
		Try
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake" matching the given primary key fields.
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Set the parameters' values.
					sqlCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSet = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSet, "iSerialStocktake")
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only some of the records in the table "iSerialStocktake".
	'	The "WHERE" clause ensures that only records whose primary-key fields match the given parameters are returned.
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidSerialStocktakeID As System.Guid) As clsDsiSerialStocktake
		' The ORDER BY is validated before the SQL is built. Only strOrderBy is concatenated, and
		' the key value stays a parameter.
		Try
			ValidateSerialStocktakeOrderBy(strOrderBy)
			' Create a Transact-SQL SELECT command that returns all records of the table "iSerialStocktake" matching the given primary key fields.
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID ORDER BY " & strOrderBy
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Set the parameters' values.
					sqlCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetDataSetSort = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetDataSetSort, "iSerialStocktake")
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetDataSet: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

	' Returns a strongly-typed DataSet containing only one record in the table "iSerialStocktake".
	' The "WHERE" clause ensures that only records whose primary-key fields match the given parameters are returned.
	Friend Shared Function GetRecord(ByVal guidSerialStocktakeID As System.Guid) As clsDsiSerialStocktake
		' This runs the same query as GetDataSet(Guid). An ID with no row still returns a dataset,
		' with an empty iSerialStocktake table. Callers must therefore test the row count rather
		' than test for Nothing.
		Try
			' Create a Transact-SQL SELECT command that returns some records of the table "iSerialStocktake" matching the given primary key fields.
			Dim strSQL As String = "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"
			' Create a new database connection using the application's connection string.
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open the connection.
				sqlConnection.Open()
				' Create a new SQL command to execute against the database.
				Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
					' Set the parameters' values.
					sqlCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
					' Create a new database data adapter using the database command.
					Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
						' Create a new data set.
						GetRecord = New clsDsiSerialStocktake
						' Copy the data from the database into the newly-created dataset's "iSerialStocktake" table.
						sqlDataAdapter.Fill(GetRecord, "iSerialStocktake")
					End Using
				End Using
				' Close the connection.
				sqlConnection.Close()
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Raise an error.
			Throw New ApplicationException( _
			 "clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
		End Try

	End Function

#End Region
#End Region

#End Region

End Class
