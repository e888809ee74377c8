Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTimeSheet

#Region " GetDataTable() "

	''' <summary>Retrieve all records from the database and store them in a clsDtiTimeSheet object.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataTable(scConnection As SqlConnection) As clsDtiTimeSheet

		Dim strSql As String
		Try
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

			Using scmdCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTable = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTable, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown unchanged with Throw so the runtime still sees an
			' abort. Otherwise the general handler below would wrap it in an ApplicationException.
			Throw
		Catch ex As Exception
			' Every other failure reaches the caller as an ApplicationException, with the SQL or
			' ADO.NET exception kept as InnerException. Callers must inspect InnerException to
			' tell a bad query from a lost connection.
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve all records from the database and store them in a clsDtiTimeSheet object, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection) As clsDtiTimeSheet

		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				' This ArgumentException is raised inside the Try. The general handler wraps it,
				' so callers receive an ApplicationException whose InnerException is this one.
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			' strOrderBy is appended verbatim. The regex above only lets through word characters,
			' brackets, whitespace, commas and dots, so "TimeSheetDate DESC, [JobID]" passes but
			' anything with quotes, semicolons, dashes or parentheses is refused. An empty string
			' also matches the pattern, which leaves a bare ORDER BY for SQL Server to reject.
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] ORDER BY " & strOrderBy

			Using scmdCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTableSort = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTableSort, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDtiTimeSheet object.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				' The parameter name serves both as the SQL placeholder and, with the '@' removed,
				' as the column name. Without the '@' the generated text would not refer to a
				' parameter at all.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Trim removes '@' from both ends of the name. For example, "@JobID" becomes
				' "[JobID] = @JobID".
				aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				' Conditions are combined with AND, so a row must satisfy every parameter. When no
				' parameters are passed, no WHERE clause is added and every row of iTimeSheet is
				' returned.
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			' AddRange attaches the caller's own SqlParameter objects to this command. ADO.NET
			' allows a parameter to belong to only one SqlParameterCollection, so the same objects
			' cannot be passed to another command while still attached here.
			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTable = New clsDtiTimeSheet()
					' Fill opens the connection if it is closed and closes it again afterwards. An
					' already open connection is left open. The CType selects the DataTable
					' overload of Fill.
					sdaAdapter.Fill(CType(GetDataTable, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDtiTimeSheet object, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The same column mapping as the unsorted overload applies, e.g. "@ContactID"
				' becomes "[ContactID] = @ContactID".
				aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				' The WHERE clause must be appended before ORDER BY, which is added next.
				' Reversing the two would produce invalid SQL.
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			' Add the sort order.
			strSql &= " ORDER BY " & strOrderBy

			' At this point strSql has the form SELECT … FROM [iTimeSheet] WHERE … ORDER BY
			' strOrderBy. The sort text was checked at the top of the method.
			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTableSort = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTableSort, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDtiTimeSheet object using SQL like comparison.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataTableLike(scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The comparison operator is chosen by the runtime type of Value, not by the
				' column's type. Only values typed as String get LIKE.
				If TypeOf spParam.Value Is String Then
					' No wildcards are added here, so the caller must put '%' or '_' into the
					' value. For example, a value of "ABC%" for "@TimeSheetSerial" matches serials
					' starting with ABC, while "ABC" alone matches only that exact text.
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Guid, Date, numeric and DBNull values fall through to equality. LIKE pattern
					' characters therefore have no effect on them.
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				' As in the exact-match overloads, conditions are combined with AND, and an empty
				' parameter list returns all rows.
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTableLike = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTableLike, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDtiTimeSheet object using SQL like comparison, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf spParam.Value Is String Then
					' String values use LIKE with caller-supplied wildcards; all other value types
					' use equality, as in GetDataTableLike.
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			' Add the sort order.
			strSql &= " ORDER BY " & strOrderBy

			' The query ends with the validated ORDER BY text after any WHERE clause built from
			' the parameters.
			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTableLikeSort = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTableLikeSort, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected record from the database and store them in a clsDtiTimeSheet object.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, guidTimeSheetID As Guid) As clsDtiTimeSheet

		Dim strSql As String
		Try
			' Fetches by the TimeSheetID key. The result is an empty table, not an error, when no
			' row has that ID.
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID"

			' AddWithValue infers the SQL type from the Guid argument, so the parameter is sent as
			' uniqueidentifier.
			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTable = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTable, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected record from the database and store them in a clsDtiTimeSheet object, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, guidTimeSheetID As Guid) As clsDtiTimeSheet

		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			' The sort order is applied after the single-ID filter. The regex check above is still
			' needed because strOrderBy is concatenated into the SQL text.
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] WHERE [TimeSheetID] = @TimeSheetID ORDER BY " & strOrderBy

			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddWithValue("@TimeSheetID", guidTimeSheetID)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataTableSort = New clsDtiTimeSheet()
					sdaAdapter.Fill(CType(GetDataTableSort, DataTable))

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataTable: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region " GetDataSet() "

	''' <summary>Retrieve all records from the database and store them in a clsDsiTimeSheet object.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataSet(scConnection As SqlConnection) As clsDsiTimeSheet

		Dim strSql As String
		Try
			' This is the same column list as GetDataTable, so the DataTable and DataSet forms of
			' a query return identical columns.
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet]"

			Using scmdCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataSet = New clsDsiTimeSheet()
					' The second argument names the source table mapping. Rows go into the DataSet
					' table called "iTimeSheet", so that name must match the table defined in
					' clsDsiTimeSheet. Otherwise Fill adds a separate untyped table.
					sdaAdapter.Fill(GetDataSet, "iTimeSheet")

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Errors are wrapped the same way as in GetDataTable, with the original exception kept
			' as InnerException.
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve all records from the database and store them in a clsDsiTimeSheet object, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection) As clsDsiTimeSheet

		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			' This is the ORDER BY concatenation used by GetDataTableSort, loaded into the DataSet
			' table "iTimeSheet" instead of a bare table.
			strSql = "SELECT [TimeSheetID], [TimeSheetDate], [ContactID], [JobID], [TaskID], [TimeSheetStartDate], [ItemID], [TimeSheetSerial], [TimeSheetActionID] FROM [iTimeSheet] ORDER BY " & strOrderBy

			Using scmdCommand As New SqlCommand(strSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' Load the table from the database.
					GetDataSetSort = New clsDsiTimeSheet()
					sdaAdapter.Fill(GetDataSetSort, "iTimeSheet")

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDsiTimeSheet object.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataSet(scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Each parameter "@Name" becomes the condition "[Name] = @Name", and several
				' parameters are combined with AND.
				aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				' When aspParams is empty, no WHERE clause is added and the whole table is loaded
				' into the DataSet.
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					' The DataSet is created only once the command is built. If Fill throws, the
					' exception is wrapped and no partly filled DataSet is returned.
					GetDataSet = New clsDsiTimeSheet()
					sdaAdapter.Fill(GetDataSet, "iTimeSheet")

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDsiTimeSheet object, sorting by user defined order.</summary>
	''' <param name="strOrderBy">Name of the columns (and sort order) to order the records retrieved by (e.g., "TimeSheetDate DESC").</param>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			' Only column names, brackets, commas and sort keywords are allowed in the sort order.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort order.", "strOrderBy")
			End If

			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				' WHERE has to come before ORDER BY, so the sort text is appended only after this
				' clause.
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			' Add the sort order.
			strSql &= " ORDER BY " & strOrderBy

			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					GetDataSetSort = New clsDsiTimeSheet()
					' Rows are loaded into the "iTimeSheet" table of the typed DataSet, sorted as
					' given by strOrderBy.
					sdaAdapter.Fill(GetDataSetSort, "iTimeSheet")

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>Retrieve selected records from the database and store them in a clsDsiTimeSheet object using SQL like comparison.</summary>
	''' <param name="scConnection">SqlConnection object used to connect to the database.</param>
	''' <param name="aspParams">An array of SqlParameter.</param>
	''' <remarks>The name of each SqlParameter object represents a column in the table.  Only the columns given will be searched to retrieve the records.
	'''			 The value of each SqlParameter object specifies the data to match.</remarks>
	Friend Shared Function GetDataSetLike(scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTimeSheet

		Dim aslstWhere As List(Of String)
		Dim spParam As SqlParameter
		Dim strSql As String
		Try
			aslstWhere = New List(Of String)
			strSql = "SELECT " _
					& "[TimeSheetID], " _
					& "[TimeSheetDate], " _
					& "[ContactID], " _
					& "[JobID], " _
					& "[TaskID], " _
					& "[TimeSheetStartDate], " _
					& "[ItemID], " _
					& "[TimeSheetSerial], " _
					& "[TimeSheetActionID] " _
					& "FROM [iTimeSheet]"

			' Add the parameters.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' As in GetDataTableLike, only String values use LIKE, and every other value type
				' uses "=".
				If TypeOf spParam.Value Is String Then
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					aslstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			' Add the WHERE clause - this tells the SELECT statement which
			'	records are to be retrieved.
			If aslstWhere.Count > 0 Then
				strSql &= " WHERE " & Join(aslstWhere.ToArray(), " AND ")
			End If

			Using scmdCommand As New SqlCommand(strSql, scConnection)

				' Add the parameters.
				scmdCommand.Parameters.AddRange(aspParams)

				' Let the DataAdapter do the rest and fill the table with the information
				'	retrieved from the SELECT statement.
				Using sdaAdapter As New SqlDataAdapter(scmdCommand)

					GetDataSetLike = New clsDsiTimeSheet()
					' Rows go into the DataSet table named "iTimeSheet". The connection is opened
					' and closed by Fill only if it was closed beforehand.
					sdaAdapter.Fill(GetDataSetLike, "iTimeSheet")

				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiTimeSheet.GetDataSet: Error retrieving data from table ""iTimeSheet"": " & ex.Message, ex)
		End Try

	End Function

#End Region

End Class
