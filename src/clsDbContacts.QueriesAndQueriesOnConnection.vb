Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbContacts

#Region " Dataset retrieve methods"

	''' <summary>
	''' Returns every contact matching all given parameters by equality, sorted by strOrderBy. With
	''' no parameters there is no WHERE clause and the whole table is returned.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				' The leading '@' is required because the name is used twice: stripped, as the
				' column, and whole, as the placeholder. Without it the filter would read
				' "[ContactLastName] = ContactLastName", comparing the column with itself instead
				' of with the value.
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				' Example: "@ContactLastName" yields "[ContactLastName] = @ContactLastName". Trim
				' removes '@' from both ends. The stripped name must be a real column of
				' [Contacts], or SQL Server rejects the statement.
				listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
			Next

			' Two parameters give " WHERE [ContactFirstName] = @ContactFirstName AND
			' [ContactLastName] = @ContactLastName". Filters are always combined with AND, never
			' OR.
			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Only column names, brackets, commas and sort directions are allowed in the sort expression
			If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException( _
					"Invalid sort expression: " & strOrderBy)

			' The sort text goes into the SQL as is, because ORDER BY cannot take a parameter; the
			' check above is what limits it. "ContactLastName DESC, [ContactFirstName]" passes.
			' Nothing, an empty string, or text with ';', quotes or parentheses throws.
			strSQL &= " ORDER BY " & strOrderBy

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					' AddRange puts the caller's parameter objects into this command's collection.
					' ADO.NET refuses to add a SqlParameter already held by another command, so
					' each call needs fresh parameter objects.
					sqlCmd.Parameters.AddRange(aspParams)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetDataSetSort = New clsDsContacts
						' The name "Contacts" must match the table in clsDsContacts for the rows
						' to land in it; with an unknown name Fill adds a new, untyped table
						' instead.
						sqlDa.Fill(GetDataSetSort, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Rethrown unwrapped so a thread abort reaches the caller as itself rather than as an
			' ApplicationException.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped once more, with the original as InnerException. That
			' includes the ApplicationExceptions thrown above for a bad parameter name or sort
			' expression.
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Like the parameter overload of GetDataSetSort but without sorting, and String values are
	''' matched with LIKE instead of equality. With no parameters every contact is returned.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				' Only String values use LIKE, so the caller supplies the wildcards. Example:
				' "@ContactLastName" with "Sm%" matches "Smith", and '_' in a value matches any
				' single character. Numbers, Booleans, and a Nothing or DBNull value fall through
				' to equality.
				If TypeOf sqlParam.Value Is String Then
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
				Else
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddRange(aspParams)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetDataSetLike = New clsDsContacts
						sqlDa.Fill(GetDataSetLike, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Combines GetDataSetLike's filters with GetDataSetSort's checked ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				If TypeOf sqlParam.Value Is String Then
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
				Else
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Only column names, brackets, commas and sort directions are allowed in the sort expression
			If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException( _
					"Invalid sort expression: " & strOrderBy)

			strSQL &= " ORDER BY " & strOrderBy

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddRange(aspParams)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetDataSetLikeSort = New clsDsContacts
						sqlDa.Fill(GetDataSetLikeSort, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Loads the contacts with the given ID into a new data set. The Contacts table is left empty
	''' when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngContactsID As Long) As clsDsContacts

		Try
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] FROM [Contacts] " & _
					"WHERE [ContactsID] = @ContactsID"

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					' AddWithValue infers the type from the Long, so the value is sent as bigint.
					sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetDataSet = New clsDsContacts
						sqlDa.Fill(GetDataSet, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Single-ID variant with a sort expression. The sort is checked before anything else, so a bad
	''' expression throws before a connection is opened.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngContactsID As Long) As clsDsContacts

		Try
			' Only column names, brackets, commas and sort directions are allowed in the sort expression
			If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]+$") Then Throw New ApplicationException( _
					"Invalid sort expression: " & strOrderBy)

			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] " & _
					"FROM [Contacts] WHERE [ContactsID] = @ContactsID ORDER BY " & strOrderBy

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetDataSetSort = New clsDsContacts
						sqlDa.Fill(GetDataSetSort, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region " GetRecord"

	''' <summary>
	''' Same query and result as GetDataSet(Long): the rows with that ID, none if it does not exist.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngContactsID As Long) As clsDsContacts

		Try

			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] FROM [Contacts] " & _
					"WHERE [ContactsID] = @ContactsID"

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetRecord = New clsDsContacts
						sqlDa.Fill(GetRecord, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using
			
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Equality filters as in GetDataSetSort, without ordering. All rows are returned when no
	''' parameter is given.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddRange(aspParams)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetRecord = New clsDsContacts
						sqlDa.Fill(GetRecord, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' LIKE and equality filters as in GetDataSetLike, returned in a new data set.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				If TypeOf sqlParam.Value Is String Then
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
				Else
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Retrieving records from a table using a SqlDataAdapter does not require that 
			' the connection be opened or closed. The SqlDataAdapter automatically opens the 
			' connection if it is closed before retrieving records and then closes the 
			' connection after the records are retrieved.

			' Create connection and use using statement to ensure it is disposed
			Using sqlConnection As New SqlConnection(gConnectionString)
				' Open database connection
				sqlConnection.Open()

				' Define SqlCommand and SqlDataAdapter
				' The SqlDataAdapter opens the database connection if it is closed
				' Fills the dataset with any records retrieved from the database 
				' Closes the database connection if it was initially closed by the SqlDataAdapter
				Using sqlCmd As New SqlCommand(strSQL, sqlConnection)
					sqlCmd.Parameters.AddRange(aspParams)
					Using sqlDa As New SqlDataAdapter(sqlCmd)
						GetRecordLike = New clsDsContacts
						sqlDa.Fill(GetRecordLike, "Contacts")
					End Using
				End Using

				' Close database connection
				' This must be done because the connection was opened explictly in this method
				sqlConnection.Close()

			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region " GetDataRow"

	''' <summary>
	''' Returns the first contact row read through the caller's connection, or Nothing when the
	''' table is empty. There is no ORDER BY, so which row comes first is up to SQL Server.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDrContacts

		GetDataRow = Nothing
		Try
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

			' Use the connection supplied by the caller
			Using sqlCmd As New SqlCommand(strSQL, scConnection)
				' The connection is neither opened nor closed here. Fill opens a closed connection
				' and closes it again, and leaves an already open one open. The caller owns the
				' connection and disposes it.
				Using sqlDa As New SqlDataAdapter(sqlCmd)
					Using dtTemp As New clsDtContacts
						sqlDa.Fill(dtTemp)
						' Only the first row is kept. On an empty read the result stays Nothing,
						' as set at the top.
						If dtTemp.Rows.Count > 0 Then GetDataRow = DirectCast(dtTemp.Rows(0), clsDrContacts)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' First row matching all equality filters, read through the caller's connection, or Nothing if
	''' none matches. With no parameters it behaves like GetDataRow(SqlConnection).
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrContacts

		GetDataRow = Nothing
		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Use the connection supplied by the caller
			Using sqlCmd As New SqlCommand(strSQL, scConnection)
				sqlCmd.Parameters.AddRange(aspParams)
				Using sqlDa As New SqlDataAdapter(sqlCmd)
					Using dtTemp As New clsDtContacts
						sqlDa.Fill(dtTemp)
						If dtTemp.Rows.Count > 0 Then GetDataRow = DirectCast(dtTemp.Rows(0), clsDrContacts)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' First row matching the LIKE and equality filters described for GetDataSetLike, or Nothing if
	''' none matches.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDrContacts

		GetDataRowLike = Nothing
		Try
			Dim listFilters As New List(Of String)
			Dim sqlParam As SqlParameter
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], [ContactIsEmployee], " & _
					"[ContactBarcode] FROM [Contacts]"
			For Each sqlParam In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				If TypeOf sqlParam.Value Is String Then
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & sqlParam.ParameterName)
				Else
					listFilters.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If listFilters.Count > 0 Then strSQL &= " WHERE " & Join(listFilters.ToArray, " AND ")

			' Use the connection supplied by the caller
			Using sqlCmd As New SqlCommand(strSQL, scConnection)
				sqlCmd.Parameters.AddRange(aspParams)
				Using sqlDa As New SqlDataAdapter(sqlCmd)
					Using dtTemp As New clsDtContacts
						sqlDa.Fill(dtTemp)
						If dtTemp.Rows.Count > 0 Then GetDataRowLike = DirectCast(dtTemp.Rows(0), clsDrContacts)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' The row with the given ID, read through the caller's connection, or Nothing if the ID is
	''' absent.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long) As clsDrContacts

		GetDataRow = Nothing
		Try
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] FROM [Contacts] " & _
					"WHERE [ContactsID] = @ContactsID"

			' Use the connection supplied by the caller
			Using sqlCmd As New SqlCommand(strSQL, scConnection)
				sqlCmd.Parameters.AddWithValue("@ContactsID", lngContactsID)
				Using sqlDa As New SqlDataAdapter(sqlCmd)
					Using dtTemp As New clsDtContacts
						sqlDa.Fill(dtTemp)
						If dtTemp.Rows.Count > 0 Then GetDataRow = DirectCast(dtTemp.Rows(0), clsDrContacts)
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataRow: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region " GetDataTable"

	''' <summary>
	''' All contacts, read through the caller's connection, as a typed table. When there are none
	''' the result is an empty table, not Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtContacts

		Try
			' Build SQL SELECT statement
			Dim strSQL As String = "SELECT [ContactsID], [ContactFirstName], [ContactLastName], " & _
					"[ContactIsEmployee], [ContactBarcode] FROM [Contacts]"

			' Use the connection supplied by the caller
			Using sqlCmd As New SqlCommand(strSQL, scConnection)
				Using sqlDa As New SqlDataAdapter(sqlCmd)
					GetDataTable = New clsDtContacts
					' Same connection rule as GetDataRow: Fill opens and closes a closed
					' connection, and an open one stays open.
					sqlDa.Fill(GetDataTable)
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
			  "clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & ex.Message, ex)
		End Try

	End Function

#End Region

End Class
