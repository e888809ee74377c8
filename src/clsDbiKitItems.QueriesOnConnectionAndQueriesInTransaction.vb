Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiKitItems

#Region "Retrieve record"
	''' <summary>
	''' Returns single record as clsDsiKitItems DataSet object based on primary key.
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal lngKitItemID As Long) As clsDsiKitItems
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"
			' No transaction is set, so the connection must not have a pending local transaction.
			' SqlClient refuses to run a command without the transaction on such a connection.
			Using scCommand As New SqlCommand(strSelect, scConnection)
				' AddWithValue with a Long sends the key as bigint.
				scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dstDataSet As New clsDsiKitItems
					' Fill opens a closed connection and closes it again afterwards, but leaves an
					' already open one open. The name "iKitItems" sends the rows into the DataSet
					' table of that name, which Fill adds if absent, instead of a new table called
					' "Table".
					sdaAdapter.Fill(dstDataSet, "iKitItems")

					' No match gives an empty DataSet, not Nothing.
					Return dstDataSet
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			' ThreadAbortException is rethrown as it is, so callers see the abort itself rather
			' than an ApplicationException wrapping it.
			Throw
		Catch exAny As Exception
			' Every other failure, including the validation errors thrown above, is wrapped with
			' the original kept as InnerException.
			Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns single record as clsDsiKitItems DataSet object based on given parameters.
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. If more than one parameter given, all fields represented by the parameters
	''' must match the values of the parameters for the record to be found. All fields in the table that
	''' are represented have their parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will be removed.</param>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
		Try
			' Parameter names double as column names, so "@KitID" becomes "[KitID] = @KitID". Each
			' name must match a column of iKitItems, or the query fails when it runs. Trim strips
			' '@' from both ends of the name. Conditions are joined with AND, and with no
			' parameters there is no WHERE clause, so the whole table comes back.
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				'Add field and parameter for query
				aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			' AddRange attaches the caller's own SqlParameter objects to this command. A
			' SqlParameter can belong to only one parameter collection at a time, so each call
			' needs objects that haven't been added to another command.
			Using scCommand As New SqlCommand(strSelect, scConnection)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dstDataSet As New clsDsiKitItems
					sdaAdapter.Fill(dstDataSet, "iKitItems")

					' Every matching row is returned, not only one.
					Return dstDataSet
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function


	''' <summary>
	''' Returns single record as clsDsiKitItems DataSet object based on given parameters searching for matches using the "like" command.
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. Each parameter is evaluated according to the data type,
	''' searching for data that matches the parameter value in the respective table field.
	''' If the parameter represents an [nvarchar] column, the LIKE operator is used,
	''' otherwise, the equality operator (=) used. If more than one parameter given,
	''' all fields represented by the parameters must match the values of the parameters
	''' for the record to be found. All fields in the table that are represented have their
	''' parameter counterparts in the order they appear in the.
	''' iKitItems table set. If the parameter name references have a leading '@',
	''' it will be removed.</param>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiKitItems
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' The operator comes from the runtime type of the parameter value, not from the
				' column's SQL type. A String value gives LIKE; anything else, including Nothing
				' or DBNull, gives "=". Under default ANSI_NULLS, "= NULL" matches no row. The
				' caller supplies any wildcards: "Kit%" matches values starting with "Kit", and a
				' string without wildcards matches only the whole value.
				If TypeOf spParam.Value Is String Then
					'Add field and parameter for query (Use with "like")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add field and parameter for query (Use with "=")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSelect, scConnection)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dstDataSet As New clsDsiKitItems
					sdaAdapter.Fill(dstDataSet, "iKitItems")

					Return dstDataSet
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetRecord: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns the first record of the table as clsDriKitItems DataRow object.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriKitItems
		' Stays Nothing when no row is found, which is the not-found result callers must check
		' for.
		Dim drwResult As clsDriKitItems = Nothing
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			' The transaction may be Nothing only when the connection has no pending local
			' transaction. Otherwise it must be that connection's transaction.
			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiTableIn As New clsDtiKitItems
						sdaAdapter.Fill(dtiTableIn)

						If dtiTableIn.Rows.Count > 0 Then
							' With no ORDER BY, the server decides which row comes first. The cast
							' relies on clsDtiKitItems producing clsDriKitItems rows; otherwise it
							' throws and is wrapped below.
							drwResult = DirectCast(dtiTableIn.Rows(0), clsDriKitItems)
						End If
					End Using
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
		Return drwResult
	End Function

	''' <summary>
	''' Returns single record as clsDriKitItems DataRow object based on given parameters.
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. If more than one parameter given, all fields represented by the parameters
	''' must match the values of the parameters for the record to be found. All fields in the table that
	''' are represented have their parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will be removed.</param>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems
		Dim drwResult As clsDriKitItems = Nothing
		Try
			' Parameter names double as column names, so "@ItemID" becomes "[ItemID] = @ItemID".
			' With no parameters there is no WHERE clause, and the first row of the whole table is
			' returned.
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				'Add field and parameter for query
				aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiTableIn As New clsDtiKitItems
						sdaAdapter.Fill(dtiTableIn)

						If dtiTableIn.Rows.Count > 0 Then
							' Only the first matching row is returned, in whatever order the
							' server sends them; the rest are dropped.
							drwResult = DirectCast(dtiTableIn.Rows(0), clsDriKitItems)
						End If
					End Using
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
		Return drwResult
	End Function

	''' <summary>
	''' RETURNS A SINGLE RECORD AS clsDriKitItems DATAROW OBJECT BASED ON GIVEN PARAMETERS SEARCHING FOR MATCHES USING THE "LIKE" COMMAND.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. Each parameter is evaluated according to the data type,
	''' searching for data that matches the parameter value in the respective table field.
	''' If the parameter represents an [nvarchar] column, the LIKE operator is used,
	''' otherwise, the equality operator (=) used. If more than one parameter given,
	''' all fields represented by the parameters must match the values of the parameters
	''' for the record to be found. All fields in the table that are represented have their
	''' parameter counterparts in the order they appear in the.
	''' iKitItems table set. If the parameter name references have a leading '@',
	''' it will be removed.</param>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriKitItems
		Dim drwResult As clsDriKitItems = Nothing
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Same rule as GetRecordLike: a String value gives LIKE with caller-supplied
				' wildcards, and any other value, Nothing included, gives "=".
				If TypeOf spParam.Value Is String Then
					'Add field and parameter for query (Use with "like")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add field and parameter for query (Use with "=")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiTableIn As New clsDtiKitItems
						sdaAdapter.Fill(dtiTableIn)

						If dtiTableIn.Rows.Count > 0 Then
							' Only the first matching row is returned, in whatever order the
							' server sends them; the rest are dropped.
							drwResult = DirectCast(dtiTableIn.Rows(0), clsDriKitItems)
						End If
					End Using
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
		Return drwResult
	End Function


	''' <summary>
	''' Returns single record as clsDriKitItems DataRow object based on primary key.
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngKitItemID As Long) As clsDriKitItems
		' Stays Nothing when no row has this key.
		Dim drwResult As clsDriKitItems = Nothing
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"
			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				scCommand.Parameters.AddWithValue("@KitItemID", lngKitItemID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiTableIn As New clsDtiKitItems
						sdaAdapter.Fill(dtiTableIn)

						If dtiTableIn.Rows.Count > 0 Then
							drwResult = DirectCast(dtiTableIn.Rows(0), clsDriKitItems)
						End If
					End Using
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
		Return drwResult
	End Function

#End Region

#Region "Retrieve entire table"
	''' <summary>
	''' Returns entire table as DataTable object
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiKitItems
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					' An empty table yields an empty clsDtiKitItems, never Nothing.
					sdaAdapter.Fill(dtiTable)

					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns entire table as DataTable object
	''' </summary>
	''' <param name="scConnection">SQLConnection object connected to the held database</param>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiKitItems
		Try
			' The sort expression is joined into the SQL text instead of being passed as a
			' parameter, so it must pass IsSafeOrderBy before the concatenation below. A failure
			' thrown here comes back wrapped by the general catch.
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] ORDER BY " & strOrderBy
			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					sdaAdapter.Fill(dtiTable)

					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns result based on given parameters as clsDtiKitItems DataTable object.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. If more than one parameter given, all fields represented by the parameters
	''' must match the values of the parameters for the record to be found. All fields in the table that
	''' are represented have their parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will be removed.</param>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				'Add field and parameter for query
				aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			' The transaction may be Nothing only when the connection has no pending local
			' transaction.
			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					sdaAdapter.Fill(dtiTable)

					' No match gives an empty table, not Nothing.
					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns result based on given parameters as clsDtiKitItems DataTable object.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. If more than one parameter given, all fields represented by the parameters
	''' must match the values of the parameters for the record to be found. All fields in the table that
	''' are represented have their parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will be removed.</param>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				'Add field and parameter for query
				aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")
			' This check must stay ahead of the concatenation. ORDER BY must also follow the WHERE
			' clause, so these two steps can't move above the parameter loop.
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			strSelect &= " ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					sdaAdapter.Fill(dtiTable)

					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Returns result based on given parameters as clsDtiKitItems DataTable object.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. Each parameter is evaluated according to the data type,
	''' searching for data that matches the parameter value in the respective table field.
	''' If the parameter represents an [nvarchar] column, the LIKE operator is used,
	''' otherwise, the equality operator (=) used. If more than one parameter given,
	''' all fields represented by the parameters must match the values of the parameters
	''' for the record to be found. All fields in the table that are represented have their
	''' parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will
	''' be removed.</param>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Same rule as GetRecordLike: a String value gives LIKE with caller-supplied
				' wildcards, and any other value, Nothing included, gives "=".
				If TypeOf spParam.Value Is String Then
					'Add field and parameter for query (Use with "like")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add field and parameter for query (Use with "=")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					sdaAdapter.Fill(dtiTable)

					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function


	''' <summary>
	''' Returns result based on given parameters as clsDtiKitItems DataTable object.
	''' </summary>
	''' <param name="scConnection">SqlConnection object connected to the held database</param>
	''' <param name="aspParams">Number of SqlParameter objects representing fields in iKitItems table
	''' that be searched for. Each parameter is evaluated according to the data type,
	''' searching for data that matches the parameter value in the respective table field.
	''' If the parameter represents an [nvarchar] column, the LIKE operator is used,
	''' otherwise, the equality operator (=) used. If more than one parameter given,
	''' all fields represented by the parameters must match the values of the parameters
	''' for the record to be found. All fields in the table that are represented have their
	''' parameter counterparts in the order they appear in the
	''' iKitItems table set. If the parameter name references have a leading '@', it will
	''' be removed.</param>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiKitItems
		Try
			Dim aryParamList As New System.Collections.Generic.List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"
			'Add each parameter that is included
			For Each spParam As SqlParameter In aspParams
				'Validate parameter
				If spParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Same rule as GetRecordLike: a String value gives LIKE with caller-supplied
				' wildcards, and any other value, Nothing included, gives "=".
				If TypeOf spParam.Value Is String Then
					'Add field and parameter for query (Use with "like")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					'Add field and parameter for query (Use with "=")
					aryParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			'Add where clause if parameters given
			If aryParamList.Count > 0 Then strSelect &= " WHERE " & Join(aryParamList.ToArray, " AND ")
			' This check must stay ahead of the concatenation. ORDER BY must also follow the WHERE
			' clause, so these two steps can't move above the parameter loop.
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			strSelect &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSelect, scConnection, stTransaction)
				'Add the parameters
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiTable As New clsDtiKitItems
					sdaAdapter.Fill(dtiTable)

					Return dtiTable
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			Throw
		Catch exAny As Exception
			Throw New ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & exAny.Message, exAny)
		End Try
	End Function

	''' <summary>
	''' Checks that a sort expression only holds column names, each optionally followed by ASC or DESC.
	''' </summary>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' Nothing, empty and blank expressions are refused, since they would leave "ORDER BY "
		' with nothing after it, which SQL Server rejects.
		If strOrderBy Is Nothing OrElse strOrderBy.Trim.Length = 0 Then Return False
		For Each strTerm As String In strOrderBy.Split(","c)
			' Each comma-separated term must be a single column name, optionally bracketed and
			' dot-qualified, followed by nothing but ASC or DESC. For example "[KitID] DESC,
			' ItemID" passes as two terms, while "LEN(ItemID)" or "KitID;" fail because '(' and
			' ';' fit no part of the pattern. A trailing comma leaves an empty term, which fails
			' because at least one word character is required.
			If Not Regex.IsMatch(strTerm, "^\s*(\[?\w+\]?\.)*\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then Return False
		Next
		Return True
	End Function

#End Region

End Class
