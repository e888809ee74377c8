' Reads rows of the xConfigurations table, always the columns ConfigurationKey, ConfigurationValue
' and ConfigurationPC, and returns them as a typed dataset, a data table or a single data row. The
' dataset methods open and close their own connection from ApplicationVariables.gConnectionString.
' The table and row methods run on a connection the caller passes in, and the caller stays
' responsible for it. Filters come either as one key bound to @ConfigurationKey or as a ParamArray
' of SqlParameter objects whose names, without the '@', become column names joined with AND. The
' sort variants run a caller-supplied ORDER BY text only after ValidateOrderBy accepts it, and
' every failure except a thread abort is rethrown as an ApplicationException that carries the
' method name.
Partial Friend NotInheritable Class clsDbxConfigurations

#Region " Methods "

#Region " GetDataSet "

	' Summary: Method to get all records from the table in the form of a dataset

	Friend Shared Function GetDataSet(ByVal strConfigurationKey As String) As clsDsxConfigurations

		' The key is bound as a parameter rather than joined into the text, so the dataset holds
		' only rows whose ConfigurationKey equals the argument, and it is empty when none do.
		Const cstrSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
								  "FROM [xConfigurations] " & _
								  "WHERE [ConfigurationKey] = @ConfigurationKey"

		Try

			' Create a connection
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open the connection
				scConnection.Open()

				' Create a command and parameters
				Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
					' AddWithValue takes the SQL type from the .NET value, so a String key is sent
					' as nvarchar.
					scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)

					' Create data adapter
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

						' Create and fill dataset
						GetDataSet = New clsDsxConfigurations
						' Fill loads the rows into the dataset's table named xConfigurations. If
						' Fill throws, the Catch below rethrows, so a half-filled dataset is never
						' handed back.
						sdaAdapter.Fill(GetDataSet, "xConfigurations")

					End Using
				End Using

				' Close connection
				scConnection.Close()

			End Using

		Catch exError As System.Threading.ThreadAbortException
			' A thread abort is rethrown untouched so the general handler below does not wrap it
			' in an ApplicationException.
			Throw

		Catch exError As Exception
			' Every other error, including a failed Open, is wrapped with the method and table
			' names, and the original stays reachable through InnerException.
			Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	'Summary: Method to get all records and sort from the table in the form of a dataset

	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
										  ByVal strConfigurationKey As String) As clsDsxConfigurations

		' The sort text is joined into the statement before it is checked, but nothing runs until
		' ValidateOrderBy passes inside the Try. For example, "[ConfigurationValue] DESC" gives
		' "... WHERE [ConfigurationKey] = @ConfigurationKey ORDER BY [ConfigurationValue] DESC".
		Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
							   "FROM [xConfigurations] " & _
							   "WHERE [ConfigurationKey] = @ConfigurationKey " & _
							   "ORDER BY " & strOrderBy

		Try
			' Text containing a character outside the allowed set throws ArgumentException. The
			' Catch below wraps it in an ApplicationException whose message names GetDataSet, the
			' same text the unsorted method uses.
			ValidateOrderBy(strOrderBy)

			' Create a connection
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open the connection
				scConnection.Open()

				' Create a command and parameters
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)

					' Create data adapter
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

						' Create and fill dataset
						GetDataSetSort = New clsDsxConfigurations
						sdaAdapter.Fill(GetDataSetSort, "xConfigurations")

					End Using
				End Using

				' Close connection
				scConnection.Close()

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataSet: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

#End Region

#Region " GetRecord "

	' Summary: Method to get record from the database in the form of a dataset

	Friend Shared Function GetRecord(ByVal strConfigurationKey As String) As clsDsxConfigurations

		' Runs the same query as GetDataSet(String), so both return the same rows for the same
		' key.
		Const cstrSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations] " & _
								  "WHERE [ConfigurationKey] = @ConfigurationKey"

		Try

			' Create a connection
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open the connection
				scConnection.Open()

				' Create a command and parameters
				Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
					scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)

					' Create data adapter
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

						' Create and fill dataset
						GetRecord = New clsDsxConfigurations
						sdaAdapter.Fill(GetRecord, "xConfigurations")

					End Using
				End Using

				' Close connection
				scConnection.Close()

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetRecord: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get record from the database in the form of a dataset

	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

		' Each parameter becomes one equality test. Passing no parameters leaves out WHERE and
		' returns the whole table.
		Try
			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			For Each spThisParam In aspParams
				' The name is used twice, once with the '@' stripped as the column name and once
				' unchanged as the placeholder, so the leading '@' is required.
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
						spThisParam.ParameterName)
				' Trim removes '@' from both ends, so @ConfigurationPC yields "[ConfigurationPC] =
				' @ConfigurationPC". The stripped name must be a real column, or the server
				' rejects the statement.
				strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & spThisParam.ParameterName)
			Next

			If strFilters.Count > 0 Then
				' Two parameters, @ConfigurationKey and @ConfigurationPC, give "WHERE
				' [ConfigurationKey] = @ConfigurationKey AND [ConfigurationPC] =
				' @ConfigurationPC". A row is returned only when every test holds.
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If

			' Create a connection
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open the connection
				scConnection.Open()

				' Create a command and parameters
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					' The caller's own parameter objects are attached, so their values and
					' declared types are sent as the caller set them.
					scCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

						' Create and fill dataset
						GetRecord = New clsDsxConfigurations
						sdaAdapter.Fill(GetRecord, "xConfigurations")

					End Using
				End Using

				' Close connection
				scConnection.Close()

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetRecord: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get record from the database in the form of a dataset

	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxConfigurations

		' Works like the ParamArray GetRecord, except that string values are matched with LIKE.
		' The caller supplies any wildcards inside the value, so "Print%" matches every key that
		' starts with Print.
		Try
			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			For Each spThisParam In aspParams
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
						spThisParam.ParameterName)
				' The check looks at the runtime type of Value. Nothing and DBNull are not String,
				' so they fall to the equality branch.
				If TypeOf (spThisParam.Value) Is String Then
					strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] LIKE " & spThisParam.ParameterName)
				Else
					strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & spThisParam.ParameterName)
				End If
			Next

			If strFilters.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If

			' Create a connection
			Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open the connection
				scConnection.Open()

				' Create a command and parameters
				Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)

						' Create and fill dataset
						GetRecordLike = New clsDsxConfigurations
						sdaAdapter.Fill(GetRecordLike, "xConfigurations")

					End Using
				End Using

				' Close connection
				scConnection.Close()

			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetRecord: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

#End Region

#Region " GetDataRow "

	' Summary: Method to get Record from the database in the form of a data row

	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDrxConfigurations

		' There is no WHERE or ORDER BY, so the row returned is whichever one the server sends
		' first, and the query does not fix which that is.
		Const cstrSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
								  "FROM [xConfigurations]"

		Try
			' It stays Nothing when the table is empty, which is how callers see that no row
			' matched.
			Dim clsRow As clsDrxConfigurations = Nothing

			' This runs on the caller's connection. SqlDataAdapter.Fill opens a closed connection
			' and closes it again afterwards, and it leaves an open connection open.
			Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtxConfigurations
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then
							' Only the first row is kept; any further matches are discarded.
							clsRow = dtbTable.Rows(0)
						End If
					End Using
				End Using
			End Using

			Return clsRow

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get Record from the database in the form of a data row

	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxConfigurations

		Try
			' Nothing is returned when no row passes the filters.
			Dim clsRow As clsDrxConfigurations = Nothing
			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			For Each spThisParam In aspParams
				' Builds the WHERE clause the same way as the ParamArray GetRecord, with the same
				' '@' requirement.
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					spThisParam.ParameterName)
				strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & _
				   spThisParam.ParameterName)
			Next

			If strFilters.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If

			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' The filter placeholders in strSQL are matched to these parameters by name, so
				' every name added to strFilters has a value here.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtxConfigurations
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then
							clsRow = dtbTable.Rows(0)
						End If
					End Using
				End Using
			End Using

			Return clsRow

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get Record from the database in the form of a data row

	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDrxConfigurations

		Try
			Dim clsRow As clsDrxConfigurations = Nothing
			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			For Each spThisParam In aspParams
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					spThisParam.ParameterName)
				' String values use LIKE so the caller can pass patterns such as "%PC%". Other
				' types, including Nothing, use equality.
				If TypeOf (spThisParam.Value) Is String Then
					strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] LIKE " & spThisParam.ParameterName)
				Else
					strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & spThisParam.ParameterName)
				End If
			Next

			If strFilters.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If

			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtxConfigurations
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then
							' With LIKE, several rows can match, and only the first one the server
							' returns is kept.
							clsRow = dtbTable.Rows(0)
						End If
					End Using
				End Using
			End Using

			Return clsRow

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get Record from the database in the form of a data row

	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal strConfigurationKey As String) As clsDrxConfigurations

		Const cstrSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
								  "FROM [xConfigurations] " & _
								  "WHERE [ConfigurationKey] = @ConfigurationKey"

		Try
			Dim clsRow As clsDrxConfigurations = Nothing

			Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
				' The single key is bound the same way as in GetDataSet(String).
				scCommand.Parameters.AddWithValue("@ConfigurationKey", strConfigurationKey)

				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtxConfigurations
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then
							' The result is Nothing when no row has this key.
							clsRow = dtbTable.Rows(0)
						End If
					End Using
				End Using
			End Using

			Return clsRow

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataRow: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

#End Region

#Region " GetDataTable "

	' Summary: Method to get all the records from the database in the form of a data table

	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtxConfigurations

		Const cstrSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
								  "FROM [xConfigurations]"

		Try

			' The caller's connection is used, and Fill manages its open state, so this method
			' neither opens nor closes it.
			Using scCommand As New SqlClient.SqlCommand(cstrSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					' The new table is assigned to the function name before Fill, so it becomes
					' the return value once the Using blocks end.
					GetDataTable = New clsDtxConfigurations
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get all the records from the database in 
	'			correct sort order in the form of a data table

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
											ByVal scConnection As SqlClient.SqlConnection) As clsDtxConfigurations

		' The sort text is joined before validation. The command is only built after
		' ValidateOrderBy has accepted the text.
		Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] " & _
							   "FROM [xConfigurations] " & _
							   "ORDER BY " & strOrderBy

		Try
			' A rejected clause is wrapped by the Catch below into an ApplicationException whose
			' message names GetDataTable.
			ValidateOrderBy(strOrderBy)

			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtxConfigurations
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get all records from the database in the form of a data table

	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

		Try
			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			' An empty ParamArray adds no filters, so this overload then returns every row, the
			' same as GetDataTable(SqlConnection).
			For Each spThisParam In aspParams
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					spThisParam.ParameterName)
				strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & _
				   spThisParam.ParameterName)
			Next

			If strFilters.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If

			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' Parameter names must match the placeholders written into strSQL above, which
				' holds because both come from the same ParameterName.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					GetDataTable = New clsDtxConfigurations
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

	' Summary: Method to get all records from the database in 
	'			correct sort order in the form of a data table

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
											ByVal scConnection As SqlClient.SqlConnection, _
											ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxConfigurations

		Try
			' The check runs before any SQL is built, so a rejected sort clause fails before the
			' connection is touched.
			ValidateOrderBy(strOrderBy)

			Dim strFilters As New List(Of String)
			Dim strSQL As String = "SELECT [ConfigurationKey], [ConfigurationValue], [ConfigurationPC] FROM [xConfigurations]"

			For Each spThisParam In aspParams
				If Not spThisParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
					spThisParam.ParameterName)
				strFilters.Add("[" & spThisParam.ParameterName.Trim("@"c) & "] = " & _
				   spThisParam.ParameterName)
			Next

			If strFilters.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(strFilters.ToArray, " AND ")
			End If
			' ORDER BY must follow the WHERE clause. For example, @ConfigurationPC with
			' "ConfigurationKey" gives "... WHERE [ConfigurationPC] = @ConfigurationPC ORDER BY
			' ConfigurationKey".
			strSQL = strSQL & " ORDER BY " & strOrderBy

			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtxConfigurations
					' Rows arrive in the requested order, and the table keeps that order in its
					' Rows collection.
					sdaAdapter.Fill(GetDataTableSort)
				End Using
			End Using

		Catch exError As System.Threading.ThreadAbortException
			Throw

		Catch exError As Exception
			Throw New ApplicationException("clsDbxConfigurations.GetDataTable: Error retrieving data from table ""xConfigurations"": " & exError.Message, exError)
		End Try

	End Function

#End Region

	' Summary: Allows only column names, brackets, commas, dots and sort keywords in a sort clause

	Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)

		' Nothing is allowed through without a check. The pattern accepts only letters, digits,
		' underscore, whitespace, square brackets, commas and dots, and the * also lets an empty
		' string pass. "[ConfigurationKey] ASC, ConfigurationValue" passes, while
		' "ConfigurationKey-1" fails on the hyphen.
		If strOrderBy IsNot Nothing AndAlso _
		   Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
			' The exception names the parameter. Each caller runs this inside its own Try, so the
			' exception reaches their callers wrapped in an ApplicationException.
			Throw New ArgumentException("Invalid sort clause: " & strOrderBy, "strOrderBy")
		End If

	End Sub

#End Region

End Class
