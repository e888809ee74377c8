' Reads rows of the iRecertificationLayoutQuality table, always selecting the same four columns.
' Each public method builds one SELECT statement, opens its own connection from gConnectionString,
' fills the dataset table named iRecertificationLayoutQuality and returns the dataset. GetDataRow
' is the exception: it runs on a connection the caller passes in and returns a single row. The
' ParamArray overloads turn each SqlParameter's name into a column test, after
' IsValidParameterName checks it, and join the tests with AND; the Like variants compare string
' values with LIKE. Every failure except ThreadAbortException is rethrown wrapped in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiRecertificationLayoutQuality

#Region "Public Methods"

#Region "GetDataSet"

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" return Dataset
	''' </summary>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Dataset does not include Image field</remarks>
	Friend Shared Function GetDataSet() As clsDsiRecertificationLayoutQuality
		' ThreadAbortException is caught first and rethrown unchanged, so only other exceptions
		' reach the general handler and get wrapped with a method prefix plus the inner message.
		Try
			' With no WHERE or ORDER BY, every row is returned in whatever order the server
			' produces.
			Const strSqlStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

			' The connection is created, opened and disposed within this one call, so no
			' connection state is kept between calls.
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)
					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						' Fill loads the result into the dataset's iRecertificationLayoutQuality
						' table; an empty result still returns the dataset, never Nothing.
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						' Returning from inside the Using blocks still disposes the adapter, the
						' command and the connection on the way out.
						Return dsData
					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" sorted as instructed, return Dataset
	''' </summary>
	''' <param name="strOrderBy">Sort order</param>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Dataset does not include Image field</remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRecertificationLayoutQuality
		Try
			' CheckOrderBy runs before any SQL is built or any connection is opened; if it throws,
			' the general handler below wraps that exception like any other.
			CheckOrderBy(strOrderBy)

			Const strSqlNoOrderBy As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] ORDER BY "
			' The order text is appended as given, e.g. "[RecertificationLayoutQualityOrder] DESC"
			' gives "... FROM [iRecertificationLayoutQuality] ORDER BY
			' [RecertificationLayoutQualityOrder] DESC".
			Dim strSqlStatement As String = strSqlNoOrderBy & strOrderBy

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)
					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" matching parameters passed to the method, return Dataset
	''' </summary>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Use Field Names as parameter Names in calling code for easy maintenance
	''' Parameters must be in order of occurance in Where clause</remarks>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			' Holds one condition per parameter, in the order the parameters were passed; they are
			' joined with AND below.
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			' A Nothing element in aspParams fails on ParameterName, and that error is wrapped by
			' the general handler like any other.
			For Each spParam In aspParams
				' The '@' test comes first so a missing prefix gets its own message;
				' IsValidParameterName would also reject such a name, because its pattern starts
				' with '@'.
				If Not spParam.ParameterName.StartsWith("@") Then
					' This exception is raised inside the Try, so the general handler wraps it
					' again, and the caller sees the GetDataSet prefix with this message inside.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				Else
					' The parameter name doubles as the column name. For
					' "@RecertificationLayoutQualityOrder" this adds
					' "[RecertificationLayoutQualityOrder] = @RecertificationLayoutQualityOrder".
					' Trim removes only the leading '@', since the validated name has no other.
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With no parameters the list stays empty and no WHERE is added, so the call returns
			' the whole table, just like the parameterless overload.
			If strWhere.Count > 0 Then
				' For example, two parameters give "WHERE [RecertificationLayoutQualityIsActive] =
				' @RecertificationLayoutQualityIsActive AND [RecertificationLayoutQualityOrder] =
				' @RecertificationLayoutQualityOrder".
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If


			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					' The caller's SqlParameter objects join this command's collection. A
					' parameter already held by another command's collection cannot be added, so
					' callers should build fresh parameters for each call.
					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" matching parameters passed to the method, sorted as instructed, return Dataset
	''' </summary>
	''' <param name="strOrderBy">Sort order</param>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Use Field Names as parameter Names in calling code for easy maintenance
	''' Parameters must be in order of occurance in Where clause</remarks>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			' Builds the same exact-match WHERE clause as the unsorted ParamArray overload, then
			' adds the caller's ORDER BY.
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				Else
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If

			' Here the order text is checked only after the WHERE clause is built, so a bad
			' parameter name is reported before a bad order text.
			CheckOrderBy(strOrderBy)
			' ORDER BY must follow WHERE in the statement, which is why it is appended last. For
			' example: "... WHERE [RecertificationLayoutQualityIsActive] =
			' @RecertificationLayoutQualityIsActive ORDER BY [RecertificationLayoutQuality]".
			strSQLStatement &= " ORDER BY " & strOrderBy

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" matching some parameters passed to the method using wildcard where appropriate, return Dataset
	''' </summary>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Use Field Names as parameter Names in calling code for easy maintenance
	''' Parameters must be in order of occurance in Where clause</remarks>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			' Works like the exact-match overload, except that each condition's operator is chosen
			' from the runtime type of the parameter's Value.
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					' Values that are not strings, such as a Guid, a number, a Boolean or DBNull,
					' fall through to a plain equality test.
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' As in the other ParamArray overloads, passing no parameters leaves out the WHERE
			' clause and returns every row.
			If strWhere.Count > 0 Then
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If


			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Get all data from table "iRecertificationLayoutQuality" matching some parameters passed to the method using wildcard where appropriate, sorted as instructed, return Dataset
	''' </summary>
	''' <param name="strOrderBy">Sort order</param>
	''' <param name="aspParams">Array of SqlParameters</param>
	''' <returns>clsDsiRecertificationLayoutQuality</returns>
	''' <remarks>Use Field Names as parameter Names in calling code for easy maintenance
	''' Parameters must be in order of occurance in Where clause</remarks>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			' Combines the LIKE-or-equals filter of GetDataSetLike with a caller-supplied ORDER BY
			' appended after the WHERE clause.
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If

			' The order text is checked after the filter is built and before the statement is run,
			' with ORDER BY placed after WHERE.
			CheckOrderBy(strOrderBy)
			strSQLStatement &= " ORDER BY " & strOrderBy

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					' Parameters are attached after the SQL is final; their names must match the
					' @names written into the WHERE clause.
					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Selects rows whose key equals the given Guid. The key is always bound as a parameter, and no
	''' match gives a dataset with an empty table.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
		Try
			Const strSqlStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)

					' AddWithValue infers the SQL type from the Guid value, so the key is sent as
					' a uniqueidentifier.
					scSelectCommand.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData
					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' The order text comes first and the key second; passing a Guid picks this overload rather
	''' than the ParamArray one.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
		Try
			' The order text is checked before the connection is opened, the same as in the
			' unkeyed sort overload.
			CheckOrderBy(strOrderBy)

			Const strSqlNoOrderBy As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID ORDER BY "
			' For example, "[RecertificationLayoutQuality]" gives "... WHERE
			' [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID ORDER BY
			' [RecertificationLayoutQuality]".
			Dim strSqlStatement As String = strSqlNoOrderBy & strOrderBy

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)

					scSelectCommand.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData
					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataSet: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

#End Region

#Region "GetRecord"

	''' <summary>
	''' Runs the same keyed query as GetDataSet(Guid) and returns the whole dataset rather than a
	''' single row; the number of matching rows is not checked.
	''' </summary>
	Friend Shared Function GetRecord(ByVal guidRecertificationLayoutQualityID As Guid) As clsDsiRecertificationLayoutQuality
		Try
			Const strSqlStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality] WHERE [RecertificationLayoutQualityID] = @RecertificationLayoutQualityID"

			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)

					' The key is bound by name to the @RecertificationLayoutQualityID placeholder
					' in the constant statement.
					scSelectCommand.Parameters.AddWithValue("@RecertificationLayoutQualityID", guidRecertificationLayoutQualityID)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

	''' <summary>
	''' Applies the same exact-match filter as the ParamArray GetDataSet overload; only the error
	''' prefix differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				Else
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With no parameters no WHERE is added, so every row in the table comes back despite
			' the method's name.
			If strWhere.Count > 0 Then
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If


			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					' The caller's parameter objects become owned by this command's collection, as
					' in the other ParamArray overloads.
					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function
	''' <summary>
	''' Applies the same LIKE-or-equals filter as GetDataSetLike, with the GetRecord prefix on
	''' wrapped errors.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertificationLayoutQuality
		Try
			Dim strWhere As New List(Of String)
			Dim spParam As SqlParameter

			Dim strSQLStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				ElseIf Not IsValidParameterName(spParam.ParameterName) Then
					Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)
				ElseIf TypeOf spParam.Value Is String Then
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then
				strSQLStatement &= " WHERE " & String.Join(" AND ", strWhere.ToArray)
			End If


			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()
				Using scSelectCommand As New SqlCommand(strSQLStatement, scConnection)

					scSelectCommand.Parameters.AddRange(aspParams)

					Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

						Dim dsData As New clsDsiRecertificationLayoutQuality
						sdaDataAdapter.Fill(dsData, "iRecertificationLayoutQuality")
						Return dsData

					End Using
				End Using
				scConnection.Close()
			End Using


		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetRecord: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try
	End Function

#End Region

#End Region

#Region "GetDataRow"

	''' <summary>
	''' Unlike every other method here, this one uses a connection owned by the caller and never
	''' disposes it. DataAdapter.Fill opens that connection for the query if it is closed and closes
	''' it afterwards, and it leaves an already open connection open.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriRecertificationLayoutQuality
		' Stays Nothing when the table has no rows, so callers must handle a Nothing result.
		Dim driData As clsDriRecertificationLayoutQuality = Nothing
		Try
			' There is no WHERE or ORDER BY, so the row taken first is whichever one the server
			' returns first.
			Const strSqlStatement As String = "SELECT [RecertificationLayoutQualityID], [RecertificationLayoutQuality], [RecertificationLayoutQualityOrder], [RecertificationLayoutQualityIsActive] FROM [iRecertificationLayoutQuality]"

			Using scSelectCommand As New SqlCommand(strSqlStatement, scConnection)
				Using sdaDataAdapter As New SqlDataAdapter(scSelectCommand)

					Using dtData As New clsDtiRecertificationLayoutQuality
						' Fill is called with no table name because it loads the typed table
						' directly rather than a dataset.
						sdaDataAdapter.Fill(dtData)
						' Only the first row is kept and any other rows are discarded. For
						' example, three rows in the table still give one returned row.
						If dtData.Rows.Count > 0 Then driData = dtData.Rows(0)
					End Using
				End Using
			End Using

		Catch eException As Threading.ThreadAbortException
			' Response.Redirect() calls will throw this exception - not an error
			Throw
		Catch eException As Exception
			' Throw an error
			Throw New ApplicationException("clsDbiRecertificationLayoutQuality.GetDataRow: " & _
				 "Error retrieving data from table ""iRecertificationLayoutQuality"": " & eException.Message, eException)
		End Try


		' Reached with either the first row or Nothing; an error never gets here, because the
		' handler above rethrows.
		Return driData
	End Function

#End Region

#Region "Private Methods"


	''' <summary>
	''' Parameter names are used as column names, so only word characters are accepted
	''' </summary>
	Private Shared Function IsValidParameterName(ByVal strParameterName As String) As Boolean
		' The pattern requires '@' followed by one or more word characters (letters, digits or
		' underscore) to the end. "@RecertificationLayoutQualityOrder" passes, while "@", "@Col
		' Name" and "@Col]" fail, so spaces, brackets and other symbols are kept out of the
		' generated column name.
		Return Regex.IsMatch(strParameterName, "^@\w+$")
	End Function

#End Region

End Class
