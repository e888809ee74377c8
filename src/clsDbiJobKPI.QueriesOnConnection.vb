Partial Friend NotInheritable Class clsDbiJobKPI

#Region " Get object "

	''' <summary>
	''' Get row from table "iJobKPI", return null if not found. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will be 
	''' opened if closed.</param>
	''' <param name="aspParams">Array of sql search parameters to filter/select rows 
	''' from the data table. Setting all search parameters to "Nothing" will result in 
	''' the first (of possibly multiple) row being returned. If more than one row is 
	''' found, only the first is returned.</param>
	Friend Shared Function GetDataRow _
			(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDriJobKPI

		Dim driReturn As clsDriJobKPI = Nothing

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			'  find data row
			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			For Each spParam In aspParams
				' A name without the leading '@' would not be a parameter reference in the
				' generated SQL, so it is rejected before any query runs.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				' The column name is the parameter name with its '@' trimmed, so every parameter
				' name must equal a column of iJobKPI. For example, "@JobID" gives "[JobID] =
				' @JobID".
				aslcParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
			Next
			If aslcParams.Count > 0 Then
				' The conditions are joined with AND, so a row must match every parameter. For
				' example, "@JobID" and "@JobKPIIsActive" give " WHERE [JobID] = @JobID AND
				' [JobKPIIsActive] = @JobKPIIsActive". With no parameters there is no WHERE clause
				' and the whole table is read.
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' The caller's own parameter objects are added to this command. A SqlParameter
				' already held by another command's collection raises an ArgumentException, so
				' build new parameter objects for each call.
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)

					Using dtiTable As New clsDtiJobKPI

						' Fill opens a closed connection and closes it again afterwards. A
						' connection that was already open is left open.
						sdaAdapter.Fill(dtiTable)
						' Without an ORDER BY, which row comes first among several matches is not
						' fixed. When no row matches, the result stays Nothing.
						If dtiTable.Rows.Count > 0 Then
							driReturn = dtiTable.Rows(0)
						End If

					End Using

				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			' Rethrown as it is, so that a thread abort is not wrapped by the general handler
			' below.
			Throw
		Catch exDb As Exception
			' Every other failure, including the '@' check above, is wrapped with the method name
			' and kept as the InnerException.
			Throw New ApplicationException("clsDbiJobKPI.GetDataRow: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return driReturn

	End Function

	''' <summary>
	''' Get row from table "iJobKPI" using "LIKE" operator, return null if not found. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	''' <param name="aspParams">Array of sql search parameters to filter/select rows 
	''' from the data table. Setting all search parameters to "Nothing" will result in 
	''' the first (of possibly multiple) row being returned. If more than one row is 
	''' found, only the first is returned.</param>
	Friend Shared Function GetDataRowLike _
			(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriJobKPI

		Dim driReturn As clsDriJobKPI = Nothing

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			'  find data row
			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			' Same rules as GetDataRow, except that String values use LIKE.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				' Only String values are matched with LIKE, so the caller puts any '%' or '_'
				' wildcards inside the value, and those characters always act as wildcards. Every
				' other type, DBNull included, is compared with "=", so under the default
				' ANSI_NULLS setting a DBNull value never matches a NULL column.
				If TypeOf spParam.Value Is String Then
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] LIKE " & spParam.ParameterName)
				Else
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] = " & spParam.ParameterName)
				End If
			Next
			If aslcParams.Count > 0 Then
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)

					Using dtiTable As New clsDtiJobKPI

						sdaAdapter.Fill(dtiTable)
						' When no row matches, the result stays Nothing.
						If dtiTable.Rows.Count > 0 Then
							driReturn = dtiTable.Rows(0)
						End If

					End Using

				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataRow: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return driReturn

	End Function

	''' <summary>
	''' Get row from table "iJobKPI", return null if not found. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataRow _
			(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal guidJobKPIID As Guid) _
			As clsDriJobKPI

		Dim driReturn As clsDriJobKPI = Nothing

		Try

			Dim strSQL As String

			'  find row
			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]" & _
				" WHERE [JobKPIID] = @JobKPIID"
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue infers a uniqueidentifier parameter from the Guid.
				scmdCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)

					Using dtiTable As New clsDtiJobKPI

						sdaAdapter.Fill(dtiTable)
						' A missing id leaves the result Nothing rather than raising an error.
						If dtiTable.Rows.Count > 0 Then
							driReturn = dtiTable.Rows(0)
						End If

					End Using

				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataRow: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return driReturn

	End Function

#End Region

#Region " Sort order "

	''' <summary>
	''' Check that the sort order lists only column names, each optionally 
	''' followed by ASC or DESC. 
	''' </summary>
	Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String

		Dim strItem As String

		' Split on an empty or Nothing string yields a single empty item, which fails the pattern
		' below, so every *Sort method needs at least one column name.
		For Each strItem In Split(strOrderBy, ",")
			' Each item may be an optionally bracketed, optionally qualified name with an optional
			' ASC or DESC. "JobKPIOrder DESC, [JobKPIDate]" passes, while an item holding a space
			' inside the name, parentheses, quotes or a semicolon throws.
			If Not Text.RegularExpressions.Regex.IsMatch(strItem.Trim, _
					"^(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?$", _
					Text.RegularExpressions.RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next

		' The text is returned unchanged and is pasted into the SQL exactly as the caller wrote
		' it.
		Return strOrderBy

	End Function

#End Region

#Region " Get data table "

	''' <summary>
	''' Get data table, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTable _
			(ByVal scConnection As SqlClient.SqlConnection) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					' A new table is created on every call, so nothing is shared between callers.
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTableSort _
			(ByVal strOrderBy As String, _
			ByVal scConnection As SqlClient.SqlConnection) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim strSQL As String

			' A column list in ORDER BY cannot be sent as a SqlParameter, so the sort text is
			' checked by ValidateOrderBy before it is appended.
			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]" & _
				" ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filtered by the array of SqlParameters, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTable _
			(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			' Parameter names double as column names, as in GetDataRow, and all conditions must
			' match.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				aslcParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
			Next
			If aslcParams.Count > 0 Then
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filtered by the array of SqlParameters, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTableSort _
			(ByVal strOrderBy As String, _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			' Parameter names double as column names, as in GetDataRow, and all conditions must
			' match.
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				aslcParams.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
			Next
			If aslcParams.Count > 0 Then
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			' ORDER BY has to follow the WHERE clause, so it is appended only after the filter is
			' built.
			strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filtered by the array of SqlParameters using the "LIKE" operator, 
	''' sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTableLike _
			(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			' String values use LIKE with wildcards supplied by the caller. Other values use "=".
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] LIKE " & spParam.ParameterName)
				Else
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] = " & spParam.ParameterName)
				End If
			Next
			If aslcParams.Count > 0 Then
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filtered by the array of SqlParameters using the "LIKE" operator, 
	''' sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTableLikeSort _
			(ByVal strOrderBy As String, _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim aslcParams As List(Of String)
			Dim spParam As SqlClient.SqlParameter

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			aslcParams = New List(Of String)
			' String values use LIKE with wildcards supplied by the caller. Other values use "=".
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException _
						("Parameter name missing leading '@'. " & _
						"Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] LIKE " & spParam.ParameterName)
				Else
					aslcParams.Add("[" & spParam.ParameterName.Trim("@") & _
						"] = " & spParam.ParameterName)
				End If
			Next
			If aslcParams.Count > 0 Then
				strSQL &= " WHERE " & Join(aslcParams.ToArray, " AND ")
			End If
			' ORDER BY has to follow the WHERE clause, so it is appended only after the filter is
			' built.
			strSQL &= " ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filter by primary key, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>	
	Friend Shared Function GetDataTable _
			(ByVal scConnection As SqlClient.SqlConnection, _
			ByVal guidJobKPIID As Guid) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]" & _
				" WHERE [JobKPIID] = @JobKPIID"
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

	''' <summary>
	''' Get data table, filter by primary key, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataTableSort _
			(ByVal strOrderBy As String, _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal guidJobKPIID As Guid) _
			As clsDtiJobKPI

		Dim dtiTable As clsDtiJobKPI

		Try

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]" & _
				" WHERE [JobKPIID] = @JobKPIID" & _
				" ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdCommand.Parameters.AddWithValue("@JobKPIID", guidJobKPIID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dtiTable = New clsDtiJobKPI
					sdaAdapter.Fill(dtiTable)
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataTable: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dtiTable

	End Function

#End Region

#Region " Get data set "

	''' <summary>
	''' Get data set, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataSet _
			(ByVal scConnection As SqlClient.SqlConnection) _
			As clsDsiJobKPI

		Dim dsiDataSet As clsDsiJobKPI

		Try

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]"
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dsiDataSet = New clsDsiJobKPI
					' The rows go into the data set's table named "iJobKPI". If the data set has
					' no table of that name, Fill adds one.
					sdaAdapter.Fill(dsiDataSet, "iJobKPI")
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dsiDataSet

	End Function

	''' <summary>
	''' Get data set, sort order optional. 
	''' </summary>
	''' <param name="scConnection">Must be a valid SqlConnection object. It will 
	''' be opened if closed.</param>
	Friend Shared Function GetDataSetSort _
			(ByVal strOrderBy As String, _
			ByVal scConnection As SqlClient.SqlConnection) _
			As clsDsiJobKPI

		Dim dsiDataSet As clsDsiJobKPI

		Try

			Dim strSQL As String

			strSQL = _
				"SELECT " & _
					"[JobKPIID], " & _
					"[JobKPIDate], " & _
					"[JobKPIOrder], " & _
					"[JobKPIDescription], " & _
					"[ContactID], " & _
					"[JobID], " & _
					"[JobKPIDurationPercentage], " & _
					"[JobKPICompletePercentage], " & _
					"[JobKPIStartDate], " & _
					"[JobKPILastCheckDate], " & _
					"[JobKPIIsActive]" & _
				" FROM [iJobKPI]" & _
				" ORDER BY " & ValidateOrderBy(strOrderBy)
			Using scmdCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdCommand)
					dsiDataSet = New clsDsiJobKPI
					' The rows go into the data set's table named "iJobKPI", in the order given by
					' the validated sort text.
					sdaAdapter.Fill(dsiDataSet, "iJobKPI")
				End Using
			End Using

		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exDb As Exception
			Throw New ApplicationException("clsDbiJobKPI.GetDataSet: " & _
				"Error retrieving data from table ""iJobKPI"": " & _
				exDb.Message, exDb)
		End Try

		'  return object
		Return dsiDataSet

	End Function

#End Region

End Class
