Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

'''<summary>
'''Retrieves records from the database.
'''</summary>
Partial Friend NotInheritable Class clsDbxLicenseServer

	'''<summary>
	'''Rejects an ORDER BY clause that contains anything but column names, brackets, commas, periods and spaces.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	Private Shared Sub ValidateOrderByClause(ByVal strOrderBy As String)
		' Nothing or an empty string returns without checking, so whether an empty clause works is
		' left to the SQL that follows it.
		If String.IsNullOrEmpty(strOrderBy) Then Return
		' \w also covers underscore and Unicode letters and digits, so "[LicenseServerDate] DESC,
		' LicenseServerKey" passes because DESC and ASC are plain words. Any semicolon, quote,
		' dash, parenthesis or operator fails the match and throws.
		If Not Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
	End Sub

	'''<summary>
	'''Retrieves records that match the specified Like parameters from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  A Like match will be made on any string parameter; an exact match on any other parameter.</param>
	'''<returns>The requested records in a table.</returns>
	'''<remarks>Parameter names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.  The filter on the SQL field will be "LIKE @SqlFieldName" if the parameter value is a string.</remarks>
	Friend Shared Function GetDataTableLike( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDtxLicenseServer
		Try

			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				' Trim("@"c) strips every leading and trailing "@", so "@LicenseServerKey" becomes
				' the column [LicenseServerKey] while the full name stays as the placeholder. This
				' check also runs inside the Try, so its ApplicationException is wrapped a second
				' time.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only a String value gets LIKE. Nothing, DBNull.Value, dates and numbers all fall
				' through to "=".
				If TypeOf spParam.Value Is String Then
					' The caller supplies any wildcards in the value. "Srv%" matches every key
					' that starts with "Srv", while a value with no % or _ behaves like an exact
					' match.
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With no parameters no WHERE clause is added and every row is returned. Several
			' parameters are combined with AND, so each one narrows the result.
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection)
				' AddRange adds the caller's own SqlParameter objects. A SqlParameter can belong
				' to only one SqlParameterCollection at a time, so each call needs new parameter
				' objects.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					' The result is assigned before Fill, but any failure leaves through the
					' Catch, so a partly filled table is never returned.
					GetDataTableLike = New clsDtxLicenseServer
					' Fill opens a closed connection and closes it again afterwards. A connection
					' that is already open is left open.
					sdaDataAdapter.Fill(GetDataTableLike)
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException. Only its message is copied into
			' the new text.
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataTable: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves records that match the specified Like parameters from the database, with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  A Like match will be made on any string parameter; an exact match on any other parameter.</param>
	'''<returns>The requested records in a table with the given ORDER BY clause.</returns>
	'''<remarks>Parameter names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.  The filter on the SQL field will be "LIKE @SqlFieldName" if the parameter value is a string.</remarks>
	Friend Shared Function GetDataTableLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDtxLicenseServer
		Try

			' This runs inside the Try, so a rejected clause reaches the caller as an
			' ApplicationException whose InnerException is the ArgumentException.
			ValidateOrderByClause(strOrderBy)
			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")
			' ORDER BY has to follow WHERE, so it is appended only after the filter is complete.
			strSql &= _
				" ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataTableLikeSort = New clsDtxLicenseServer
					sdaDataAdapter.Fill(GetDataTableLikeSort)
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataTable: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given primary key from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="strLicenseServerKey">Primary key whose record to retrieve.</param>
	Friend Shared Function GetDataTable( _
	 ByVal scConnection As SqlConnection, _
	 ByVal strLicenseServerKey As String) _
	 As clsDtxLicenseServer
		Try

			' The typed table's columns must keep these names, or Fill adds extra columns instead
			' of filling the typed ones.
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

			Using scCommand As New SqlCommand(strSql, scConnection)
				' AddWithValue infers the SQL type from the .NET String. No matching row gives an
				' empty table, not Nothing.
				scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataTable = New clsDtxLicenseServer
					sdaDataAdapter.Fill(GetDataTable)
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataTable: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given primary key from the database with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="strLicenseServerKey">Primary key whose record to retrieve.</param>
	Friend Shared Function GetDataTableSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal strLicenseServerKey As String) _
	 As clsDtxLicenseServer
		Try

			' The sort is applied even though the filter is on a single key value.
			ValidateOrderByClause(strOrderBy)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey" _
				& " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataTableSort = New clsDtxLicenseServer
					sdaDataAdapter.Fill(GetDataTableSort)
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataTable: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves all records from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<returns>All records in a table.</returns>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlConnection) _
	 As clsDsxLicenseServer
		Try

			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"

			Using scCommand As New SqlCommand(strSql, scConnection)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSet = New clsDsxLicenseServer
					' The source table name maps the rows to the typed set's "xLicenseServer"
					' table. With any other name, Fill would create a separate untyped table
					' instead.
					sdaDataAdapter.Fill(GetDataSet, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves all records from the database with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<returns>All records in a table with the given ORDER BY clause.</returns>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection) _
	 As clsDsxLicenseServer
		Try

			' The sorted overloads validate the clause before building any SQL.
			ValidateOrderByClause(strOrderBy)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]" _
				& " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSetSort = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSetSort, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves records that match the given parameters from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  Names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.</param>
	'''<returns>The requested records in a table.</returns>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxLicenseServer
		Try

			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Every parameter is matched with "=", strings included, so wildcard characters in
				' a value are compared literally.
				astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSet = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSet, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves records that match the given parameters from the database with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  Names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.</param>
	'''<returns>The requested records in a table with the given ORDER BY clause.</returns>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxLicenseServer
		Try

			' Validation comes first, so no SQL is built for a rejected clause.
			ValidateOrderByClause(strOrderBy)
			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Exact match on every parameter, as in the unsorted overload. Only the ORDER BY
				' differs.
				astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")
			strSql &= _
				" ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSetSort = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSetSort, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves records that match the specified Like parameters from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  A Like match will be made on any string parameter; an exact match on any other parameter.</param>
	'''<returns>The requested records in a table.</returns>
	'''<remarks>Parameter names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.  The filter on the SQL field will be "LIKE @SqlFieldName" if the parameter value is a string.</remarks>
	Friend Shared Function GetDataSetLike( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxLicenseServer
		Try

			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' A String value gets LIKE and any other value gets "=", the same rule as in
				' GetDataTableLike.
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSetLike = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSetLike, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves records that match the specified Like parameters from the database, with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  A Like match will be made on any string parameter; an exact match on any other parameter.</param>
	'''<returns>The requested records in a table with the given ORDER BY clause.</returns>
	'''<remarks>Parameter names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.  The filter on the SQL field will be "LIKE @SqlFieldName" if the parameter value is a string.</remarks>
	Friend Shared Function GetDataSetLikeSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxLicenseServer
		Try

			' A rejected clause is wrapped like any other failure in this method.
			ValidateOrderByClause(strOrderBy)
			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")
			strSql &= _
				" ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSetLikeSort = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSetLikeSort, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given primary key from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="strLicenseServerKey">Primary key whose record to retrieve.</param>
	Friend Shared Function GetDataSet( _
	 ByVal scConnection As SqlConnection, _
	 ByVal strLicenseServerKey As String) _
	 As clsDsxLicenseServer
		Try

			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

			Using scCommand As New SqlCommand(strSql, scConnection)
				' No matching row leaves the xLicenseServer table empty, and the data set itself
				' is still returned.
				scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSet = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSet, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given primary key from the database with the given sort order.
	'''</summary>
	'''<param name="strOrderBy">ORDER BY clause.</param>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="strLicenseServerKey">Primary key whose record to retrieve.</param>
	Friend Shared Function GetDataSetSort( _
	 ByVal strOrderBy As String, _
	 ByVal scConnection As SqlConnection, _
	 ByVal strLicenseServerKey As String) _
	 As clsDsxLicenseServer
		Try

			ValidateOrderByClause(strOrderBy)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey" _
				& " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetDataSetSort = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetDataSetSort, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetDataSet: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given primary key from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="strLicenseServerKey">Primary key whose record to retrieve.</param>
	Friend Shared Function GetRecord( _
	 ByVal scConnection As SqlConnection, _
	 ByVal strLicenseServerKey As String) _
	 As clsDsxLicenseServer
		Try

			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer] WHERE [LicenseServerKey] = @LicenseServerKey"

			Using scCommand As New SqlCommand(strSql, scConnection)
				' The record comes back inside a data set, not as a row. Callers read the first
				' row of its xLicenseServer table and must handle an empty table.
				scCommand.Parameters.AddWithValue("@LicenseServerKey", strLicenseServerKey)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetRecord = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetRecord, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetRecord: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

	'''<summary>
	'''Retrieves the record that matches the given parameters from the database.
	'''</summary>
	'''<param name="scConnection">SQL connection to use.</param>
	'''<param name="aspParams">Parameters to filter with.  Names must begin with "@" and will be considered to have a leading "@" for the SQL FIELD name.</param>
	Friend Shared Function GetRecord( _
	 ByVal scConnection As SqlConnection, _
	 ByVal ParamArray aspParams() As SqlParameter) _
	 As clsDsxLicenseServer
		Try

			Dim astrWhere As New List(Of String)
			Dim strSql As String = _
				"SELECT [LicenseServerKey], [LicenseServerValue], [LicenseServerDate] " & _
				"FROM [xLicenseServer]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Every parameter is matched with "=". Whether at most one row comes back depends
				' on which columns the caller filters.
				astrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If astrWhere.Count > 0 Then strSql &= _
				" WHERE " & Join(astrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSql, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)
					GetRecord = New clsDsxLicenseServer
					sdaDataAdapter.Fill(GetRecord, "xLicenseServer")
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxLicenseServer.GetRecord: Error retrieving data from table """ & "xLicenseServer" & """: " & ex.Message _
				, ex)
		End Try
	End Function

End Class
