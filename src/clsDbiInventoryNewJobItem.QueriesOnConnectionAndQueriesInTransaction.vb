Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

#Region "GetDataSet"


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

        ' Exact-match search: each parameter becomes one "column = parameter" condition on the
        ' table.
        Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
        Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
        Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
        Dim strSQL As String													' SQL Statement

        Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			' With an empty array no criteria are built. An explicit Nothing for the array, or a
			' Nothing element, throws NullReferenceException here, and that is wrapped below.
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' The column name is the parameter name with every leading and trailing '@'
				' trimmed, so "@NewJobNo" yields "[NewJobNo] = @NewJobNo". Each parameter name
				' must spell a column of this table, or the server rejects the statement.
				astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _		'  Add to the list
					spParam.ParameterName)
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' Criteria are always joined with AND. Example: "@NewJobNo" and "@NewJobItemNo"
				' give "WHERE [NewJobNo] = @NewJobNo AND [NewJobItemNo] = @NewJobItemNo". With no
				' criteria every row in the table is returned.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				' The caller's own SqlParameter objects are attached, so the names in the WHERE
				' text and in the collection always agree. ADO.NET refuses a parameter that
				' already belongs to another command's collection, so instances passed to one call
				' cannot be passed again.
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					' The source table name must equal the typed table's name so the rows land in
					' that table and not in a new untyped one. If the connection is closed, Fill
					' opens it and closes it again; an open connection is left open.
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			' A bare Throw keeps the abort's own type and stack. This Catch must stay above the
			' general one, because the first matching Catch wins.
			Throw
		Catch excError As Exception
			' Every other failure surfaces as ApplicationException with the original kept as
			' InnerException. That includes the '@' name check above, which runs inside the Try.
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		' This line is reached only when the Try completed, since every Catch throws, so the
		' DataSet is always assigned here.
		Return dsiInventoryNewJobItem													' Return the filled DataSet

	End Function	'GetDataSet


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="strOrderBy">Fields to sort by.</param>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

		' Same exact-match search as GetDataSet, with the caller's sort text appended after the
		' WHERE clause.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' As in GetDataSet, the trimmed parameter name is the column name, so
				' "@NewJobItemQty" filters [NewJobItemQty].
				astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _		'  Add to the list
					spParam.ParameterName)
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' The WHERE clause must come before ORDER BY, so this step has to stay ahead of
				' the sort text.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
            ' strOrderBy is appended as SQL text, not as a parameter, so it must be a valid column
            ' list such as "[NewJobNo] DESC". An empty or Nothing value leaves "ORDER BY" with
            ' nothing after it, and the server rejects the statement.
            strSQL &= " ORDER BY " & strOrderBy                                         ' Add order by
            Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				' Parameter instances are attached as given, so they cannot already belong to
				' another command's collection.
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			' Rethrown as is, so callers see the abort rather than an ApplicationException.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		' This line is reached only after a successful Fill, since every Catch above throws.
		Return dsiInventoryNewJobItem													' Return the filled DataSet

    End Function	'GetDataSetSort


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

		' Pattern search: string values are compared with LIKE and all others with "=". All
		' conditions are joined with AND.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' Only a value whose runtime type is String gets LIKE, so any wildcards come from
				' the caller's value: "12%" matches "123" and "1200". Nothing, DBNull and
				' non-string values such as Int64 take the "=" branch.
				If TypeOf spParam.Value Is String Then									'  If the value is a string use LIKE
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
							spParam.ParameterName)
				Else																	'  If the value is not a string use =
					' A non-string criterion, including one with a Nothing or DBNull value, is
					' written as an equality test.
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If																	'  End of string check
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' An empty array gives no WHERE clause, so the whole table is returned.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				' The parameter values go to the server unchanged, so '%' and '_' in a string keep
				' their LIKE meaning.
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					' The source table name must match the typed table's name so the rows fill
					' that table.
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem													' Return the filled DataSet

	End Function	'GetDataSetLike


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="strOrderBy">Fields to sort by.</param>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                    ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

		' Pattern search with sorting: LIKE for string values and "=" for the rest, followed by
		' the caller's ORDER BY text.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' The choice between LIKE and "=" follows each value's runtime type, not the
				' parameter's DbType.
				If TypeOf spParam.Value Is String Then									'  If the value is a string use LIKE
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
							spParam.ParameterName)
				Else																	'  If the value is not a string use =
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If																	'  End of string check
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' Conditions are joined with AND before the sort text is added, because SQL
				' requires WHERE to come before ORDER BY.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			' The sort text is used exactly as given, so it must name columns of this table. An
			' empty value makes the statement invalid.
			strSQL &= " ORDER BY " & strOrderBy                                         ' Add the order by
            Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem													' Return the filled DataSet

    End Function	'GetDataSetLikeSort


    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="lngInventoryNewJobItemID">InventoryNewJobItemID - Primary Key.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
            ByVal lngInventoryNewJobItemID As Int64) _
             As clsDsiInventoryNewJobItem

		' Lookup by InventoryNewJobItemID with a fixed statement, so no name checks are needed.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim strSQL As String												' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]" & _
                " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)				'  Create the command object
				' AddWithValue infers the SQL type from the Int64 argument, and the name must
				' match the "@InventoryNewJobItemID" placeholder in the statement.
				cmdSelect.Parameters.AddWithValue("@InventoryNewJobItemID", _
					lngInventoryNewJobItemID)										'  Pass in the where values
				Using daAdapter As New SqlDataAdapter(cmdSelect)				'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem		'   Create a new DataSet to put records into
					' A missing ID leaves the typed table empty rather than raising an error.
					daAdapter.Fill(dsiInventoryNewJobItem, _
						"iInventoryNewJobItem")										'    Fill it from the database
				End Using														'  Release resources
			End Using															' Release resources
		Catch thrdException As System.Threading.ThreadAbortException			' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem										' Return the filled DataSet

	End Function	'GetDataSet


    ''' <summary>
    ''' Loads data into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="strOrderBy">Fields to sort by.</param>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="lngInventoryNewJobItemID">InventoryNewJobItemID - Primary Key.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    ''' <history>
    '''		Call to create clsDsiInventoryNewJobItem [02 Sep 2014 14:41].
    ''' </history>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                    ByVal lngInventoryNewJobItemID As Int64) _
                     As clsDsiInventoryNewJobItem

		' Same lookup by ID as GetDataSet, with the caller's sort text appended after the fixed
		' WHERE clause.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim strSQL As String												' SQL Statement

		Try

			' strOrderBy is concatenated after the WHERE clause, so it must be valid ORDER BY
			' text. An empty or Nothing value leaves a bare "ORDER BY", which the server rejects.
			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]" & _
                " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID" & _
                " ORDER BY " & strOrderBy                                           ' Add the order by
            Using cmdSelect As New SqlCommand(strSQL, scConnection)				'  Create the command object
				' The parameter name must match the placeholder in the statement text above.
				cmdSelect.Parameters.AddWithValue("@InventoryNewJobItemID", _
					lngInventoryNewJobItemID)										'  Pass in the where values
				Using daAdapter As New SqlDataAdapter(cmdSelect)				'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem		'   Create a new DataSet to put records into
					daAdapter.Fill(dsiInventoryNewJobItem, _
						"iInventoryNewJobItem")										'    Fill it from the database
				End Using														'  Release resources
			End Using															' Release resources
		Catch thrdException As System.Threading.ThreadAbortException			' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem										' Return the filled DataSet

    End Function	'GetDataSetSort


#End Region

#Region "GetRecord"


    ''' <summary>
    ''' Loads a single record into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="lngInventoryNewJobItemID">InventoryNewJobItemID - Primary Key.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal lngInventoryNewJobItemID As Int64) _
             As clsDsiInventoryNewJobItem

		' Same query as the ID overload of GetDataSet; failures are reported under the GetRecord
		' name.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim strSQL As String												' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]" & _
                " WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)				'  Create the command object
				' The Int64 argument is sent as a typed parameter under the placeholder's exact
				' name.
				cmdSelect.Parameters.AddWithValue("@InventoryNewJobItemID", _
					lngInventoryNewJobItemID)										'  Pass in the where values
				Using daAdapter As New SqlDataAdapter(cmdSelect)				'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem		'   Create a new DataSet to put records into
					' When no row has this ID, the DataSet comes back with an empty table, not
					' Nothing.
					daAdapter.Fill(dsiInventoryNewJobItem, _
						"iInventoryNewJobItem")										'    Fill it from the database
				End Using														'  Release resources
			End Using															' Release resources
		Catch thrdException As System.Threading.ThreadAbortException			' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem										' Return the filled DataSet

	End Function	'GetRecord


    ''' <summary>
    ''' Loads records into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table.
    ''' </summary>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

		' Exact-match search as in GetDataSet; every parameter adds one "column = parameter"
		' condition.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' The column name is the parameter name with its '@' characters trimmed from both
				' ends.
				astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _		'  Add to the list
					spParam.ParameterName)
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' With no parameters every row is loaded, despite the method's single-record name.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				' Each SqlParameter instance can be attached to only one command's collection.
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem													' Return the filled DataSet

	End Function	'GetRecord


    ''' <summary>
    ''' Loads records into a clsDsiInventoryNewJobItem DataSet object from
    ''' the iInventoryNewJobItem table, using LIKE for string values.
    ''' </summary>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDsiInventoryNewJobItem
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewJobItem

		' Pattern search: LIKE for String values and "=" for everything else, with all conditions
		' joined by AND.
		Dim dsiInventoryNewJobItem As clsDsiInventoryNewJobItem				' DataSet to hold the records
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' A string criterion without '%' or '_' still goes through LIKE, so '[' and ']' in
				' the value keep their LIKE meaning too.
				If TypeOf spParam.Value Is String Then									'  If the value is a string use LIKE
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
							spParam.ParameterName)
				Else																	'  If the value is not a string use =
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If																	'  End of string check
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				' An empty array returns every row in the table.
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			Using cmdSelect As New SqlCommand(strSQL, scConnection)						' Create the command object
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					dsiInventoryNewJobItem = New clsDsiInventoryNewJobItem				'   Create a new DataSet to put records into
					daAdapter.Fill(dsiInventoryNewJobItem, "iInventoryNewJobItem")		'    Fill it from the database
				End Using																'   Release resources
			End Using																	'  Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetRecord: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return dsiInventoryNewJobItem													' Return the filled DataSet

	End Function	'GetRecordLike


#End Region

#Region "GetDataRow"


    ''' <summary>
    ''' Loads the first record of the iInventoryNewJobItem table into a
    ''' clsDriInventoryNewJobItem DataRow object.
    ''' </summary>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="stTransaction">Transaction the command takes part in.</param>
    ''' <returns>
    ''' clsDriInventoryNewJobItem, or Nothing if no record was found
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDriInventoryNewJobItem

		' Starts as Nothing, so an empty result is returned as Nothing.
		Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing		' DataRow to return
		Dim strSQL As String												' SQL Statement

		Try

			' This statement has no WHERE clause, so every row is read to return just one.
			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
            ' The transaction goes to the command because SqlCommand will not run on a connection
            ' with a pending local transaction unless it is given that transaction. Nothing is
            ' accepted when no transaction is pending.
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)	' Create the command object
				Using daAdapter As New SqlDataAdapter(cmdSelect)				'  Create the adapter for the command
					Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem	'   Create a new DataTable to put records into
						' The typed DataTable is filled directly, with no DataSet around it.
						daAdapter.Fill(dtiInventoryNewJobItem)					'    Fill it from the database
						' The statement has no ORDER BY, so when several rows come back, the
						' server's order decides which one is at index 0, and the rest are
						' dropped. An empty table leaves the result as Nothing rather than raising
						' an error.
						If dtiInventoryNewJobItem.Rows.Count > 0 Then			'    If a record was found return it
							' DirectCast relies on the typed table creating
							' clsDriInventoryNewJobItem rows. Any other row type throws
							' InvalidCastException, which is wrapped below.
							driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
						End If													'    End of record found check
					End Using													'   Release resources
				End Using														'  Release resources
			End Using															' Release resources
		Catch thrdException As System.Threading.ThreadAbortException			' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return driInventoryNewJobItem										' Return the DataRow

	End Function	'GetDataRow


    ''' <summary>
    ''' Loads the first matching record of the iInventoryNewJobItem table into a
    ''' clsDriInventoryNewJobItem DataRow object.
    ''' </summary>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="stTransaction">Transaction the command takes part in.</param>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDriInventoryNewJobItem, or Nothing if no record was found
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewJobItem

		' Exact-match search that returns only the first row found, or Nothing when no row
		' matches.
		Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing		' DataRow to return
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' Each condition compares the column whose name is the parameter name without its
				' '@'.
				astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _		'  Add to the list
					spParam.ParameterName)
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			' The transaction must be the one pending on the connection, or Nothing when there is
			' none.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)		' Create the command object
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem			'   Create a new DataTable to put records into
						daAdapter.Fill(dtiInventoryNewJobItem)							'    Fill it from the database
						' An empty result returns Nothing; extra rows beyond the first are
						' ignored.
						If dtiInventoryNewJobItem.Rows.Count > 0 Then					'    If a record was found return it
							' The cast requires the typed table to produce
							' clsDriInventoryNewJobItem rows.
							driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
						End If															'    End of record found check
					End Using															'   Release resources
				End Using																'  Release resources
			End Using																	' Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		Return driInventoryNewJobItem													' Return the DataRow

	End Function	'GetDataRow


    ''' <summary>
    ''' Loads the first matching record of the iInventoryNewJobItem table into a
    ''' clsDriInventoryNewJobItem DataRow object, using LIKE for string values.
    ''' </summary>
    ''' <param name="scConnection">Database connection to retrieve information from.</param>
    ''' <param name="stTransaction">Transaction the command takes part in.</param>
    ''' <param name="aspParams">List of SqlParameter values to be
    '''		used as the WHERE criteria.</param>
    ''' <returns>
    ''' clsDriInventoryNewJobItem, or Nothing if no record was found
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''		Error retrieving data.  See InnerException for details.
    ''' </exception>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewJobItem

		' Pattern search that returns only the first row found: LIKE for string values and "=" for
		' the rest.
		Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing		' DataRow to return
		Dim astrItems As New System.Collections.Generic.List(Of String)	' Array to put individual SQL where strings in
		Dim spParam As SqlParameter                                        ' Each parameter pulled out of the array
		Dim strSQL As String													' SQL Statement

		Try

			strSQL = "SELECT [InventoryNewJobItemID], " & _
					"[InventoryNewJobItemDate], " & _
					"[InventoryNewJobItemUserName], " & _
					"[NewJobNo], " & _
					"[NewJobItemNo], " & _
					"[NewJobItemQty] " & _
					"FROM [iInventoryNewJobItem]"
			For Each spParam In aspParams												' Cycle through the parameters
				If Not spParam.ParameterName.StartsWith("@") Then						'  Make sure the name is correct
					Throw New ApplicationException("Parameter name missing " & _		'   If not raise an error
						"leading '@'. Parameter: " & spParam.ParameterName)
				End If																	'  End of parameter correct name check
				' The choice between LIKE and "=" is made per parameter, by the value's runtime
				' type.
				If TypeOf spParam.Value Is String Then									'  If the value is a string use LIKE
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
							spParam.ParameterName)
				Else																	'  If the value is not a string use =
					astrItems.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
						spParam.ParameterName)
				End If																	'  End of string check
			Next																		' Loop to next parameter
			If astrItems.Count > 0 Then													' If there are parameters add the where statement
				strSQL &= " WHERE " & Join(astrItems.ToArray, " AND ")
			End If																		' Completed adding where statement
			' The command must carry the connection's pending transaction, if there is one, or it
			' will not execute.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)		' Create the command object
				cmdSelect.Parameters.AddRange(aspParams)								'  Add the passed parameters
				Using daAdapter As New SqlDataAdapter(cmdSelect)						'  Create the adapter for the command
					Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem			'   Create a new DataTable to put records into
						daAdapter.Fill(dtiInventoryNewJobItem)							'    Fill it from the database
						' With no ORDER BY, the row returned when several rows match depends on
						' the server's order.
						If dtiInventoryNewJobItem.Rows.Count > 0 Then					'    If a record was found return it
							driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
						End If															'    End of record found check
					End Using															'   Release resources
				End Using																'  Release resources
			End Using																	' Release resources
		Catch thrdException As System.Threading.ThreadAbortException					' Don't treat a thread abort as an error.
			Throw
		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: " & _
				"Error retrieving data from table ""iInventoryNewJobItem"": " & _
				excError.Message, excError)
		End Try
		' This is Nothing when no row matched; every failure has already been thrown as
		' ApplicationException.
		Return driInventoryNewJobItem													' Return the DataRow

	End Function	'GetDataRowLike


#End Region

End Class	' clsDbiInventoryNewJobItem
