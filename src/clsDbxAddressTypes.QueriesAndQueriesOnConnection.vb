Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddressTypes

	''' <summary>
	''' Builds a WHERE clause from the parameters and fills a new typed data set. String values are
	''' matched with LIKE, so any wildcards must already be in the value. Any other value is matched
	''' with =. With no parameters, every row is returned.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxAddressTypes
		Try
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name. For example,
			' "@AddressTypeName" with the value "Home%" becomes "[AddressTypeName] LIKE
			' @AddressTypeName".
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					' The name is written into the SQL both as the column and as the placeholder,
					' so a name without '@' would not match the command parameter.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				' A value of Nothing or DBNull is not a String, so it takes the = branch. In SQL,
				' = NULL matches no rows.
				If (TypeOf (ospParameter.Value) Is String) Then
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " LIKE " & ospParameter.ParameterName)
				Else
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)
				End If
			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				' Conditions are joined with AND, so every parameter must match. Two parameters
				' give "WHERE [a] LIKE @a AND [b] = @b".
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add the specification parameters.
					scCommand.Parameters.AddRange(aspParams)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						' The name "xAddressTypes" must match the typed table's name so Fill puts
						' the rows into that table instead of adding a new one.
						GetDataSetLike = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetDataSetLike, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			' Rethrown on its own so the abort is not wrapped in an ApplicationException like the
			' other errors.
			Throw
		Catch exException As System.Exception
			' All other failures, including a bad parameter name, reach the caller as an
			' ApplicationException with the original as the inner exception.
			Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Same as GetDataSetLike, with an ORDER BY added. strOrderBy must pass ValidatedOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxAddressTypes
		Try
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name. String values use
			' LIKE, and other values use =.
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				If (TypeOf (ospParameter.Value) Is String) Then
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " LIKE " & ospParameter.ParameterName)
				Else
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)
				End If
			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				' Conditions are joined with AND. With no parameters, every row is returned in the
				' requested order.
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Add the sorting portion of the query where strOrderBy is the field to sort by.
			strSqlQuery &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add the specification parameters.
					scCommand.Parameters.AddRange(aspParams)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						' The name must match the typed table so Fill puts the rows into it.
						GetDataSetLikeSort = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetDataSetLikeSort, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Fills a new data set with the row whose ID matches. If no row matches, the table is empty.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngAddressTypeID As Long) As clsDsxAddressTypes
		Try
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID"

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add parameters
					scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						GetDataSet = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetDataSet, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' The sort is checked before the connection opens. A bad sort throws without a database round
	''' trip, and the error reaches the caller wrapped in an ApplicationException.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngAddressTypeID As Long) As clsDsxAddressTypes
		Try
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID ORDER BY " & ValidatedOrderBy(strOrderBy)

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add parameters
					scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						GetDataSetSort = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetDataSetSort, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataSet: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Returns a whole typed data set, not a single row. An ID that does not exist gives an empty
	''' table.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngAddressTypeID As Long) As clsDsxAddressTypes
		Try
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID"

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add parameters
					scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						GetRecord = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetRecord, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetRecord: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Exact match only. Unlike GetRecordLike, string values are compared with = as well, so
	''' wildcards in them are matched literally.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxAddressTypes
		Try
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name.
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				' String.Trim removes '@' from both ends of the name, not just the leading one.
				alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)

			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				' With no parameters, the whole table is returned.
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add the specification parameters.
					scCommand.Parameters.AddRange(aspParams)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						' The caller's parameter objects are added as they are, so none of them
						' may already belong to another command's collection.
						GetRecord = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetRecord, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetRecord: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Same as GetRecord, but string values are matched with LIKE.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDsxAddressTypes
		Try
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name.
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				If (TypeOf (ospParameter.Value) Is String) Then
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " LIKE " & ospParameter.ParameterName)
				Else
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)
				End If
			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Create the SqlConnection
			Using scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
				' Open connection to database.
				scConnection.Open()
				' Create Command object using query and connection.
				Using scCommand As New SqlCommand(strSqlQuery, scConnection)
					' Add the specification parameters.
					scCommand.Parameters.AddRange(aspParams)
					' Populate the data table to return from the database.
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)
						GetRecordLike = New clsDsxAddressTypes
						sdaDataAdapter.Fill(GetRecordLike, "xAddressTypes")
					End Using
				End Using
				scConnection.Close()
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetRecord: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Uses the caller's connection and leaves it as it was. Fill opens a closed connection and
	''' closes it again, and leaves an open one open. Returns Nothing when the table is empty.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDrxAddressTypes
		Try
			GetDataRow = Nothing
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Populate the data table to use.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					Using dtAddressTypes = New clsDtxAddressTypes
						sdaDataAdapter.Fill(DirectCast(dtAddressTypes, DataTable))
						' Without an ORDER BY, which row comes first is up to the server.
						If (dtAddressTypes.Rows.Count > 0) Then
							GetDataRow = DirectCast(dtAddressTypes.Rows(0), clsDrxAddressTypes)
						End If
					End Using
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Exact-match lookup on the caller's connection that returns only the first matching row, or
	''' Nothing when no row matches.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrxAddressTypes
		Try
			GetDataRow = Nothing
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name, and every
			' comparison uses =.
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)
			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Add the specification parameters.
				scCommand.Parameters.AddRange(aspParams)
				' Populate the data table to use.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					Using dtAddressTypes = New clsDtxAddressTypes
						sdaDataAdapter.Fill(DirectCast(dtAddressTypes, DataTable))
						If (dtAddressTypes.Rows.Count > 0) Then
							' Any further matching rows are ignored.
							GetDataRow = DirectCast(dtAddressTypes.Rows(0), clsDrxAddressTypes)
						End If
					End Using
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Like GetDataRow, but string values are matched with LIKE. Only the first match is returned,
	''' and the order is not defined.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrxAddressTypes
		Try
			GetDataRowLike = Nothing
			Dim alstSqlParams As New List(Of String)
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Look through the passed parameters to build the
			' command text and the Command objects Parameters collection
			' which will be assigned to the table.
			Dim ospParameter As System.Data.SqlClient.SqlParameter
			' Each parameter name, without its '@', is used as the column name.
			For Each ospParameter In aspParams
				' These parameter names must be the same as the
				' corresponding column name.
				If (Not ospParameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & ospParameter.ParameterName)
				End If
				If (TypeOf (ospParameter.Value) Is String) Then
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " LIKE " & ospParameter.ParameterName)
				Else
					alstSqlParams.Add("["c & ospParameter.ParameterName.Trim("@"c) & "]"c & " = " & ospParameter.ParameterName)
				End If
			Next

			' If there is at least 1 parameter, then generate the WHERE part of the query
			' which will specify the record to get.
			If (alstSqlParams.Count > 0) Then
				strSqlQuery &= " WHERE " & Join(alstSqlParams.ToArray, " AND ")
			End If

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Add the specification parameters.
				scCommand.Parameters.AddRange(aspParams)
				' Populate the data table to use.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					Using dtAddressTypes = New clsDtxAddressTypes
						sdaDataAdapter.Fill(DirectCast(dtAddressTypes, DataTable))
						If (dtAddressTypes.Rows.Count > 0) Then
							GetDataRowLike = DirectCast(dtAddressTypes.Rows(0), clsDrxAddressTypes)
						End If
					End Using
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Looks up by ID on the caller's connection. Returns Nothing if the ID does not exist.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngAddressTypeID As Long) As clsDrxAddressTypes
		Try
			GetDataRow = Nothing
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID"

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Add parameters
				scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)
				' Populate the data table to use.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					' The cast selects the DataTable overload of Fill, so the rows go straight
					' into the typed table.
					Using dtAddressTypes = New clsDtxAddressTypes
						sdaDataAdapter.Fill(DirectCast(dtAddressTypes, DataTable))
						If (dtAddressTypes.Rows.Count > 0) Then
							GetDataRow = DirectCast(dtAddressTypes.Rows(0), clsDrxAddressTypes)
						End If
					End Using
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataRow: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' Reads the whole table on the caller's connection. The connection is left open or closed as
	''' it was found.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtxAddressTypes
		Try
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Populate the data table to return from the database.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataTable = New clsDtxAddressTypes
					sdaDataAdapter.Fill(GetDataTable)
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	''' <summary>
	''' strOrderBy comes first here, unlike the other overloads, and must pass ValidatedOrderBy.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtxAddressTypes
		Try
			Dim strSqlQuery As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] ORDER BY " & ValidatedOrderBy(strOrderBy)

			' Create Command object using query and connection.
			Using scCommand As New SqlCommand(strSqlQuery, scConnection)
				' Populate the data table to return from the database.
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtxAddressTypes
					sdaDataAdapter.Fill(GetDataTableSort)
				End Using
			End Using
		Catch exException As System.Threading.ThreadAbortException
			Throw
		Catch exException As System.Exception
			Throw New ApplicationException("clsDbxAddressTypes.GetDataTable: Error retrieving data from table ""xAddressTypes"": " & exException.Message, exException)
		End Try
	End Function

	' Accepts only a comma separated list of the table's columns, each optionally followed by ASC or DESC.
	Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
		If (strOrderBy Is Nothing) Then
			Return strOrderBy
		End If
		' The check compares against these names only. The string returned is the caller's own
		' text, with any brackets and spacing kept.
		Dim astrColumns As String() = {"AddressTypeID", "AddressTypeName", "AddressTypeShow"}
		' Each comma-separated term is checked on its own. An empty term, such as one from a
		' trailing comma or from an empty string, has no words and makes the whole sort invalid.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Spaces and tabs both separate the column from its direction. For example,
			' "AddressTypeName<TAB>DESC" gives two words.
			Dim astrWords As String() = strTerm.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			Dim blnValid As Boolean = False
			If (astrWords.Length = 1 OrElse astrWords.Length = 2) Then
				' Only leading and trailing brackets are removed, so "[AddressTypeID]" matches
				' AddressTypeID.
				Dim strColumn As String = astrWords(0).Trim("["c, "]"c)
				For Each strAllowed As String In astrColumns
					If (String.Equals(strColumn, strAllowed, StringComparison.OrdinalIgnoreCase)) Then
						blnValid = True
					End If
				Next
				' A second word is allowed only if it is ASC or DESC, in any case. For example,
				' "addresstypename desc, AddressTypeID" passes, while "AddressTypeName DOWN" does
				' not.
				If (blnValid AndAlso astrWords.Length = 2) Then
					blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
				End If
			End If
			If (Not blnValid) Then
				' One bad term rejects the whole string. The message shows the full text the
				' caller passed.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next
		Return strOrderBy
	End Function

End Class
