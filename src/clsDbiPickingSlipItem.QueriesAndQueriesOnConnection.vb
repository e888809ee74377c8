Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPickingSlipItem

#Region "Table Access"

#Region "Select"

	#Region "GetDataset"
	''' <summary>
	''' Loads all rows whose columns equal the given parameter values into a new typed data set.
	''' Each call opens and closes its own connection from ApplicationVariables.gConnectionString.
	''' </summary>
	Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' The column name is the parameter name with its '@' removed, so each parameter
				' must be named after a column. For example, "@PickingSlipID" gives
				' "[PickingSlipID] = @PickingSlipID". All clauses are joined with AND, and with no
				' parameters the whole table is read.
				asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					' A SqlParameter can belong to only one command's collection at a time.
					' Passing the same parameter objects to a second call throws here, and that
					' surfaces wrapped as ApplicationException.
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSet = New clsDsiPickingSlipItem
						' Rows go into the data set table named "iPickingSlipItem". If the typed
						' set has no table of that name, Fill adds an untyped one. No match leaves
						' an empty table, never Nothing.
						sdaDataAdapter.Fill(GetDataSet, "iPickingSlipItem")
					End Using
				End Using
				' Close only runs on success. On an exception the Using block still disposes and
				' so closes the connection.
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			' ThreadAbortException is caught first and rethrown unchanged. Every other error is
			' wrapped here with the original kept as InnerException.
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same filter as GetDataSet(ParamArray), with strOrderBy appended after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			' Sort Order
			strSQL &= " ORDER BY " & strOrderBy

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSetSort = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetDataSetSort, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same as GetDataSet(ParamArray), except string values are matched with LIKE.
	''' </summary>
	Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Only string values become LIKE tests, so the caller supplies any % or _
				' wildcards. For example, "@PickingSlipItemNote" set to "%urgent%" matches every
				' note containing that word. Numbers, Nothing and DBNull fall through to an
				' equality test.
				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSetLike = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetDataSetLike, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Combines the LIKE matching of GetDataSetLike with the appended sort of GetDataSetSort.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			' Sort Order
			strSQL &= " ORDER BY " & strOrderBy

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSetLikeSort = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetDataSetLikeSort, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataSet(lngPickingSlipItemID As Long) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem] " & _
				"WHERE [PickingSlipItemID] = @PickingSlipItemID")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					' AddWithValue infers the SQL type from the Long, so the ID is sent as bigint.
					scSQLCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSet = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetDataSet, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' The filter is a single ID, but strOrderBy is still required and must be valid ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, lngPickingSlipItemID As Long) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem] " & _
				"WHERE [PickingSlipItemID] = @PickingSlipItemID " & _
				"ORDER BY " & strOrderBy & "")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetDataSetSort = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetDataSetSort, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	#End Region

	#Region "Get Record"
	''' <summary>
	''' Runs the same query as GetDataSet(Long); only the error message prefix differs.
	''' </summary>
	Friend Shared Function GetRecord(lngPickingSlipItemID As Long) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem] " & _
				"WHERE [PickingSlipItemID] = @PickingSlipItemID")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetRecord = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetRecord, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Every matching row is returned, not only one. With no parameters the set holds the whole
	''' table.
	''' </summary>
	Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Under SQL Server's default ANSI_NULLS setting, NULL = NULL is not true, so a
				' DBNull value in an equality filter never matches a row.
				asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetRecord = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetRecord, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Like GetRecord(ParamArray), but string values match with LIKE, and all matching rows are
	''' returned.
	''' </summary>
	Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] " & _
				"FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString) ' Connection to SQL Server
				scConnection.Open()
				Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
					scSQLCommand.Parameters.AddRange(aspParams)
					Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
						GetRecordLike = New clsDsiPickingSlipItem
						sdaDataAdapter.Fill(GetRecordLike, "iPickingSlipItem")
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	#End Region

	#Region "Get Row"
	Friend Shared Function GetDataRow(scConnection As SqlConnection) As clsDbiPickingSlipItem.clsDriPickingSlipItem
		GetDataRow = Nothing
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] FROM [iPickingSlipItem]")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
				' Fill opens the caller's connection if it is closed and closes it again
				' afterwards. An already open connection is left open, and this method never
				' disposes it.
				Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
					Using dtiTable As New clsDtiPickingSlipItem
						sdaDataAdapter.Fill(dtiTable)
						' With no WHERE or ORDER BY, every row of the table is read but only the
						' first is kept, and SQL Server does not guarantee which row comes first.
						' Nothing is returned when the table is empty.
						If dtiTable.Rows.Count > 0 Then GetDataRow = DirectCast(dtiTable.Rows(0), clsDriPickingSlipItem)
					End Using
				End Using
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same exact-match filter as GetDataSet(ParamArray), run on the caller's connection with the
	''' same open and close behavior as the overload above.
	''' </summary>
	Friend Shared Function GetDataRow(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDbiPickingSlipItem.clsDriPickingSlipItem
		GetDataRow = Nothing
		Try

			'''''''''''''''''''''''''
			' Build Where Statement '
			'''''''''''''''''''''''''
			Dim asWhere As New List(Of String) ' Build Where Statement

			' Start with select statement
			Dim strSQL As String = ("SELECT " & _
				"[PickingSlipItemID], " & _
				"[PickingSlipID], " & _
				"[ItemID], " & _
				"[PickingSlipItemNote], " & _
				"[PickingSlipItemQty] FROM [iPickingSlipItem]")

			' Add Where clauses as parameters to query (use passed sql parameter values)
			For Each spParam As SqlParameter In aspParams
				' Validate parameter name (begins with @, has @ stripped)
				If Not spParam.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				asWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' If any where clauses, append to the command string
			If asWhere.Count > 0 Then strSQL &= " WHERE " & Join(asWhere.ToArray, " AND ")

			'''''''''''''''''''''''''''''''''''
			' Establish DB Objects and Fill DS '
			'''''''''''''''''''''''''''''''''''
			Using scSQLCommand As New SqlCommand(strSQL, scConnection) ' Query the Database with connection
				scSQLCommand.Parameters.AddRange(aspParams)
				Using sdaDataAdapter As New SqlDataAdapter(scSQLCommand) ' Database adapter for loading data
					' The returned row stays owned by this table instance, not by any data set of
					' the caller.
					Using dtiTable As New clsDtiPickingSlipItem
						sdaDataAdapter.Fill(dtiTable)
						' Only the first matching row is returned, and further matches are read
						' and discarded. Nothing means no row matched.
						If dtiTable.Rows.Count > 0 Then GetDataRow = DirectCast(dtiTable.Rows(0), clsDriPickingSlipItem)
					End Using
				End Using
			End Using

		Catch thrException As System.Threading.ThreadAbortException
			' Ignore ThreadAbort (happens when printing or exporting)
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & ex.Message, ex)
		End Try
	End Function
	#End Region

#End Region

#End Region

End Class
