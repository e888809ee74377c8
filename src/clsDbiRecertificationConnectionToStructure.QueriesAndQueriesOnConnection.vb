Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationConnectionToStructure

#Region "Queries"

#Region "iRecertificationConnectionToStructure"
#Region "SELECT"

	''' <summary>
	''' Returns every row of the table, unordered, in a new typed data set. Any failure other than a
	''' thread abort reaches the caller as an ApplicationException, with the original exception as
	''' InnerException.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsiRecertificationConnectionToStructure

		' Fill adds the rows to the data set's table with the name given to Fill. If the data set
		' has no table of that name, Fill creates a new untyped table, so the name must match the
		' typed table.
		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		' ThreadAbortException is caught first and rethrown unchanged, so the general handler
		' below does not wrap it in an ApplicationException.
		Try

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Returns all rows, ordered by strOrderBy. The order text is joined into the SQL as it stands,
	''' so the pattern lets through only column names separated by commas. Each name may have square
	''' brackets, a one-part prefix and ASC or DESC. For example,
	''' "[RecertificationConnectionToStructureOrder] DESC, RecertificationConnectionToStructure"
	''' passes, while any text with a semicolon, quote or parenthesis fails.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' only allow column names with an optional sort direction
			If (Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase)) Then
				' This throw is inside the Try, so the caller gets it wrapped in the
				' ApplicationException from the Catch below. No connection has been opened at this
				' point.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]" & _
				" ORDER BY " & strOrderBy

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Returns the rows where each given column equals its parameter value.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			Dim alWhere As New List(Of String)								' an list to hold where statements
			' Called with no arguments, aspParams is an empty array and the loop is skipped.
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				' Without the leading "@" the condition would read "[Name] = Name", which compares
				' the column with itself instead of with the parameter value.
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				' The parameter name without its "@" becomes the column name. For example,
				' "@RecertificationConnectionToStructureOrder" gives
				' "[RecertificationConnectionToStructureOrder] =
				' @RecertificationConnectionToStructureOrder". A name that is not a column of this
				' table makes the query fail on the server. Trim strips "@" from both ends of the
				' name.
				alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' add wheres
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			' With no parameters the WHERE is left off and every row is returned. The caller's
			' SqlParameter objects are added to the command below. A parameter already held by
			' another command's collection makes AddRange throw, so callers need new parameter
			' objects on each call.
			If (alWhere.Count > 0) Then
				' Conditions are joined with AND, so a row must satisfy all of them. Giving the
				' same parameter name twice fails on the server, so each column can take only one
				' condition.
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Same exact-match filter as the parameter overload of GetDataSet, plus the checked ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' only allow column names with an optional sort direction
			If (Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase)) Then
				' Rejected before the WHERE is built. The caller receives it wrapped by the Catch
				' below.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If

			Dim alWhere As New List(Of String)								' an list to hold where statements
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' add wheres
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			If (alWhere.Count > 0) Then
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If
			' ORDER BY has to come after the WHERE. The text was checked against the pattern at
			' the top of the method.
			sSql &= " ORDER BY " & strOrderBy

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			Dim alWhere As New List(Of String)								' an list to hold where statements
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				' A string value becomes a LIKE test, so the caller puts any wildcards (%, _ or [
				' ]) inside the value itself. Any other value, including Nothing or DBNull, is
				' compared with "=".
				If (TypeOf (spParam.Value) Is String) Then					' if this is a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)	' create like conditional
				Else														' otherwise, this is not a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' create equals conditional
				End If
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			If (alWhere.Count > 0) Then
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Pattern filter of GetDataSetLike, plus the checked ORDER BY appended after the WHERE.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort( _
		ByVal strOrderBy As String, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' only allow column names with an optional sort direction
			If (Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase)) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If

			Dim alWhere As New List(Of String)								' an list to hold where statements
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				If (TypeOf (spParam.Value) Is String) Then					' if this is a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)	' create like conditional
				Else														' otherwise, this is not a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' create equals conditional
				End If
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			If (alWhere.Count > 0) Then
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If
			' Appended after any WHERE. The order text passed the pattern check at the top of the
			' method.
			sSql &= " ORDER BY " & strOrderBy

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Returns the rows whose ID equals the given Guid. An unknown ID gives an empty data set, not
	''' Nothing. AddWithValue takes the parameter type from the Guid value.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]" & _
				" WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' ID lookup with the checked ORDER BY appended after the WHERE.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' only allow column names with an optional sort direction
			If (Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*(,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*)*$", RegexOptions.IgnoreCase)) Then
				' Raised before the query text is built and wrapped by the Catch below, like the
				' other sort checks.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]" & _
				" WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID" & _
				" ORDER BY " & strOrderBy

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataSet: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Same query as GetDataSet with a Guid. No match gives an empty data set, so callers test the
	''' row count rather than checking for Nothing.
	''' </summary>
	Friend Shared Function GetRecord( _
		ByVal guidRecertificationConnectionToStructureID As Guid) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]" & _
				" WHERE [RecertificationConnectionToStructureID] = @RecertificationConnectionToStructureID"

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddWithValue("@RecertificationConnectionToStructureID", guidRecertificationConnectionToStructureID)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetRecord: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Returns every row that matches all parameters, not just one row. With no parameters it
	''' returns the whole table.
	''' </summary>
	Friend Shared Function GetRecord( _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			' One condition is built for each parameter, in the order the parameters were passed.
			Dim alWhere As New List(Of String)								' an list to hold where statements
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				' Same name-to-column rule as in GetDataSet, so each parameter name must be a
				' column of the table.
				alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' add wheres
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			If (alWhere.Count > 0) Then
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetRecord: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' LIKE version of GetRecord. String values carry their own wildcards, and with no parameters
	''' the whole table is returned.
	''' </summary>
	Friend Shared Function GetRecordLike( _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationConnectionToStructure

		Dim dsDataSet As clsDsiRecertificationConnectionToStructure

		Try

			Dim alWhere As New List(Of String)								' an list to hold where statements
			For Each spParam As SqlParameter In aspParams					' loop thru parameters
				If (Not spParam.ParameterName.StartsWith("@")) Then			' if parameter doesn't start with an @
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						spParam.ParameterName)
				End If
				' Same LIKE or "=" choice as GetDataSetLike, decided by the runtime type of each
				' parameter's Value.
				If (TypeOf (spParam.Value) Is String) Then					' if this is a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)	' create like conditional
				Else														' otherwise, this is not a string parameter
					alWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)	' create equals conditional
				End If
			Next

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"
			If (alWhere.Count > 0) Then
				sSql &= " WHERE " & Join(alWhere.ToArray, " AND ")
			End If

			' create connection to sql server
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				' open connection
				scConnection.Open()

				' create sql command
				Using scCommand As New SqlCommand(sSql, scConnection)

					' add parameters
					scCommand.Parameters.AddRange(aspParams)

					' create data adapter 
					Using sdaDataAdapter As New SqlDataAdapter(scCommand)

						' create data set 
						dsDataSet = New clsDsiRecertificationConnectionToStructure

						' fill data set 
						sdaDataAdapter.Fill(dsDataSet, "iRecertificationConnectionToStructure")

					End Using

				End Using

				' close connection
				scConnection.Close()

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetRecord: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' success
		Return dsDataSet

	End Function

	''' <summary>
	''' Runs on a connection the caller owns, which is neither disposed nor explicitly opened here.
	''' If the connection is closed, Fill opens it and closes it again. If it is open, it stays
	''' open.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiRecertificationConnectionToStructure.clsDriRecertificationConnectionToStructure

		Dim drclsDbiRecertificationConnectionToStructure As clsDriRecertificationConnectionToStructure = Nothing

		' The SELECT has no WHERE and no ORDER BY, so which row comes first is up to the server.
		Try

			' sql query text
			Dim sSql As String = _
				"SELECT [RecertificationConnectionToStructureID], [RecertificationConnectionToStructure], [RecertificationConnectionToStructureOrder], [RecertificationConnectionToStructureIsActive] " & _
				"FROM [iRecertificationConnectionToStructure]"

			' create sql command
			Using scCommand As New SqlCommand(sSql, scConnection)

				' create data adapter 
				Using sdaDataAdapter As New SqlDataAdapter(scCommand)

					' create data table 
					Using dtDataTable As New clsDtiRecertificationConnectionToStructure

						' fill data table 
						sdaDataAdapter.Fill(dtDataTable)

						' assign first row
						If (dtDataTable.Rows.Count > 0) Then
							drclsDbiRecertificationConnectionToStructure = _
								DirectCast(dtDataTable.Rows(0), clsDriRecertificationConnectionToStructure)
						End If

					End Using

				End Using

			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			' usually a form closed on screen while thread was running
			Throw
		Catch ex As Exception
			' all other errors - throw exception to calling procedure
			Throw New ApplicationException( _
				"clsDbiRecertificationConnectionToStructure.GetDataRow: " & _
				"Error retrieving data from table ""iRecertificationConnectionToStructure"": " & ex.Message, ex)
		End Try

		' Nothing here means the table had no rows, because failures throw instead of returning.
		Return drclsDbiRecertificationConnectionToStructure

	End Function

#End Region
#End Region

#End Region

End Class
