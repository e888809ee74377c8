Option Explicit On
Option Strict On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbilnkTaskItems

#Region " GetDataSet - Returns the dataset for the specified primary key "

	''' <summary>
	''' Retrieves data from database table "ilnkTaskItems" for the specified primary key.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="guidilnkTaskItemsID">ilnkTaskItemsID</param>
	''' <returns>DataSet containing retrieved data</returns>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
			ByVal guidilnkTaskItemsID As Guid) _
			As clsDsilnkTaskItems
	Const strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems] " & _
			"WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

		' A thread abort is rethrown unchanged rather than wrapped. Every other failure becomes an
		' ApplicationException that keeps the original as InnerException.
		Try
			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				' Filling with the table name "ilnkTaskItems" loads the results into the typed
				' dataset's table of that name.
				Dim dsData As New clsDsilnkTaskItems

				'create paramaters for Where clause
				scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

				'fill data table
				sdaAdapter.Fill(dsData, "ilnkTaskItems")

				'return the dataset
				Return dsData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			' The message is prefixed with the class and method name, and the original exception
			' is kept as InnerException.
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' This is the same key lookup as GetDataSet with a caller-supplied sort. strOrderBy must pass
	''' IsSafeOrderBy or an ApplicationException is thrown.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
			ByVal guidilnkTaskItemsID As Guid) _
			As clsDsilnkTaskItems
		Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
				"[TaskID], " & _
				"[ItemID], " & _
				"[lnkTaskItemsQuantity], " & _
				"[lnkTaskItemsIsActive], " & _
				"[lnkTaskItemsDate], " & _
				"[lnkTaskItemsPicked] " & _
				"FROM [ilnkTaskItems] " & _
				"WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

		' The clause is built before validation, but nothing is sent to the server until the check
		' below passes.
		strSQL &= " ORDER BY " & strOrderBy

		Try
			' The sort text is concatenated into the SQL because ORDER BY cannot take a column
			' name as a parameter. This check must pass before the command runs. The
			' ArgumentException thrown here is caught below and rewrapped as an
			' ApplicationException.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
			End If

			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dsData As New clsDsilnkTaskItems

				'create paramaters for Where clause
				scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

				'fill data table
				sdaAdapter.Fill(dsData, "ilnkTaskItems")

				'return the dataset
				Return dsData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataSet: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Checks that a sort expression holds only column names, each optionally followed by ASC or DESC.
	''' </summary>
	''' <param name="strOrderBy">Sort expression</param>
	''' <returns>True if the expression may be appended to an ORDER BY clause</returns>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' A null or empty sort expression passes the check.
		If String.IsNullOrEmpty(strOrderBy) Then Return True
		' The text is split on commas so each sort term is checked on its own. One bad term
		' rejects the whole expression.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Each term must be an optional table prefix, then a column name with or without
			' brackets, then an optional ASC or DESC. Case is ignored. For example, "[TaskID]
			' DESC, ItemID" passes, but a term with spaces, semicolons or parentheses does not.
			If Not Regex.IsMatch(strTerm, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then
				Return False
			End If
		Next
		Return True
	End Function

#End Region

#Region " GetRecord - Returns the strongly typed dataset for the pased where statement "

	''' <summary>
	''' Retrieves the specified record.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="guidilnkTaskItemsID">ilnkTaskItemsID</param>
	''' <returns>DataSet containing retrieved record</returns>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
			ByVal guidilnkTaskItemsID As Guid) _
			As clsDsilnkTaskItems

	Const strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems] " & _
			"WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"

		Try
			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dsData As New clsDsilnkTaskItems

				'create paramaters for Where clause
				scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

				'fill data table
				sdaAdapter.Fill(dsData, "ilnkTaskItems")

				'return the dataset
				Return dsData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the row matching the passed parameters.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Comma delimited list of sql parameters</param>
	''' <returns>Data set containing the specified record</returns>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDsilnkTaskItems

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			' Each parameter name must match a column of ilnkTaskItems, since the name is used as
			' the column in the WHERE clause.
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				' A name without a leading '@' is rejected because both the bracketed column and
				' the placeholder come from that name.
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				' The parameter name doubles as the column name. For example, "@TaskID" becomes
				' "[TaskID] = @TaskID". Trim removes '@' from both ends of the name.
				lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				' Conditions are combined with AND. With no parameters, no WHERE clause is added
				' and every row in the table is returned.
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dsData As New clsDsilnkTaskItems

				'add *all* of the parameters
				scCommand.Parameters.AddRange(aspParams)

				'fill data table
				sdaAdapter.Fill(dsData, "ilnkTaskItems")

				'return the dataset
				Return dsData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' This returns rows matching all parameters. String values are compared with LIKE and all
	''' other values with =.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDsilnkTaskItems

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				' String values are matched with LIKE, so callers put the wildcards in the value
				' themselves, for example "abc%". All other value types are compared with =.
				If TypeOf spParameter.Value Is String Then
					lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
				Else
					lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
				End If
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dsData As New clsDsilnkTaskItems

				'add *all* of the parameters
				scCommand.Parameters.AddRange(aspParams)

				'fill data table
				sdaAdapter.Fill(dsData, "ilnkTaskItems")

				'return the dataset
				Return dsData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetRecord: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region " GetDataRow - Returns the first DataRow in the DataTable object for the pased where statement "

	''' <summary>
	''' Returns the first DataRow in the table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="stTransaction">SQL transaction</param>
	''' <returns>Typed data row</returns>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDrilnkTaskItems

	Const strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems]"
		' This stays Nothing when no row matches, so callers must check for Nothing.
		Dim drRow As clsDrilnkTaskItems = Nothing

		' The transaction is passed to the command because a command on a connection with a
		' pending local transaction must be enlisted in it.
		Try
			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Using dtData As New clsDtilnkTaskItems
					'fill data table
					sdaAdapter.Fill(dtData)

					'retrieve data row
					If dtData.Rows.Count > 0 Then
						' Only the first row is kept. Without an ORDER BY, which row comes first
						' is whatever order SQL Server returns.
						drRow = DirectCast(dtData.Rows(0), clsDrilnkTaskItems)
					End If
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try

		'return data row
		Return drRow
	End Function

	''' <summary>
	''' Returns the first row matching the passed parameters.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="stTransaction">Sql transaction</param>
	''' <param name="aspParams">Comma delimited list of sql parameters</param>
	''' <returns>Typed data row</returns>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrilnkTaskItems
		' This stays Nothing when no row matches the parameters.
		Dim drRow As clsDrilnkTaskItems = Nothing

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			' Each parameter name must match a column of ilnkTaskItems, since the name is used as
			' the column in the WHERE clause.
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				' Conditions are combined with AND. With no parameters, the first row of the whole
				' table is returned.
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Using dtData As New clsDtilnkTaskItems

					'add *all* of the parameters
					scCommand.Parameters.AddRange(aspParams)

					'fill data table
					sdaAdapter.Fill(dtData)

					'retrieve data row
					If dtData.Rows.Count > 0 Then
						drRow = DirectCast(dtData.Rows(0), clsDrilnkTaskItems)
					End If
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try

		'return data row
		Return drRow
	End Function

	''' <summary>
	''' This returns the first row matching all parameters. String values are compared with LIKE and
	''' all other values with =, within the given transaction.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDrilnkTaskItems
		' This stays Nothing when no row matches the parameters.
		Dim drRow As clsDrilnkTaskItems = Nothing

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				' String values are matched with LIKE and the caller supplies any wildcards.
				' Non-string values use =.
				If TypeOf spParameter.Value Is String Then
					lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
				Else
					lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
				End If
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			'create command, adapter and data set
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Using dtData As New clsDtilnkTaskItems

					'add *all* of the parameters
					scCommand.Parameters.AddRange(aspParams)

					'fill data table
					sdaAdapter.Fill(dtData)

					'retrieve data row
					If dtData.Rows.Count > 0 Then
						drRow = DirectCast(dtData.Rows(0), clsDrilnkTaskItems)
					End If
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try

		'return data row
		Return drRow
	End Function

	''' <summary>
	''' Returns the first DataRow in the DataTable object for the pased where statement
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="stTransaction">Sql transaction</param>
	''' <param name="guidilnkTaskItemsID">ilnkTaskItemsID</param>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal guidilnkTaskItemsID As Guid) _
			As clsDrilnkTaskItems

		' The key is passed as a parameter, so at most the rows with this ilnkTaskItemsID are read
		' and only the first is returned.
		Const strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems] " & _
			"WHERE [ilnkTaskItemsID] = @ilnkTaskItemsID"
		' This stays Nothing when the key is not found.
		Dim drRow As clsDrilnkTaskItems = Nothing

		Try
			'create command, adapter and parameter
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				'add parameter for the Where clause
				scCommand.Parameters.AddWithValue("@ilnkTaskItemsID", guidilnkTaskItemsID)

				Using dtData As New clsDtilnkTaskItems
					'fill data table
					sdaAdapter.Fill(dtData)

					'retrieve data row
					If dtData.Rows.Count > 0 Then
						drRow = DirectCast(dtData.Rows(0), clsDrilnkTaskItems)
					End If
				End Using
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataRow: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try

		'return data row
		Return drRow
	End Function

#End Region

#Region " GetDataTable - Returns the DataTable object for the pased where statement "

	''' <summary>
	''' Returns all of the records in the table.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <returns>Data table containing retrieved records</returns>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtilnkTaskItems
	Const strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems]"

		Try
			'create command, adapter and data table
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				' The table is returned to the caller, who then owns it. It is not disposed here.
				Dim dtData As New clsDtilnkTaskItems

				'fill data table
				sdaAdapter.Fill(dtData)

				'return populated data table
				Return dtData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' This returns every row sorted by strOrderBy, which must pass IsSafeOrderBy.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtilnkTaskItems
	Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
			"[TaskID], " & _
			"[ItemID], " & _
			"[lnkTaskItemsQuantity], " & _
			"[lnkTaskItemsIsActive], " & _
			"[lnkTaskItemsDate], " & _
			"[lnkTaskItemsPicked] " & _
			"FROM [ilnkTaskItems]"

		strSQL &= " ORDER BY " & strOrderBy

		Try
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
			End If

			'create command, adapter and data table
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				' The table is returned to the caller, who then owns it. It is not disposed here.
				Dim dtData As New clsDtilnkTaskItems

				'fill data table
				sdaAdapter.Fill(dtData)

				'return populated data table
				Return dtData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns data for the where statement which is passed.
	''' </summary>
	''' <param name="scConnection">Database connection</param>
	''' <param name="aspParams">Sql parameters</param>
	''' <returns>Data table containing retrieved records</returns>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtilnkTaskItems

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			' Each parameter name must match a column of ilnkTaskItems, since the name is used as
			' the column in the WHERE clause.
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			'create command, adapter and data table
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dtData As New clsDtilnkTaskItems

				'add *all* of the parameters
				scCommand.Parameters.AddRange(aspParams)

				'fill data table
				sdaAdapter.Fill(dtData)

				'return populated data table
				Return dtData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' This returns the rows matching all parameters with =, sorted by strOrderBy, which must pass
	''' IsSafeOrderBy.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtilnkTaskItems

		Try
			'create param list and sql WHERE clause
			Dim lstParamList As New List(Of String)
			Dim strSQL As String = "SELECT [ilnkTaskItemsID], " & _
					"[TaskID], " & _
					"[ItemID], " & _
					"[lnkTaskItemsQuantity], " & _
					"[lnkTaskItemsIsActive], " & _
					"[lnkTaskItemsDate], " & _
					"[lnkTaskItemsPicked] " & _
					"FROM [ilnkTaskItems]"

			'add a condition for each parameter
			For Each spParameter As SqlParameter In aspParams
				If Not spParameter.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
							spParameter.ParameterName)
				End If
				lstParamList.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
			Next

			'create where clause
			If lstParamList.Count > 0 Then
				strSQL &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' The check runs after the WHERE clause is built and before the sort text is appended.
			' Both must happen before the command is created.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ArgumentException("Invalid sort expression.", "strOrderBy")
			End If

			strSQL &= " ORDER BY " & strOrderBy

			'create command, adapter and data table
			Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction), _
					sdaAdapter As New SqlDataAdapter(scCommand)
				Dim dtData As New clsDtilnkTaskItems

				'add *all* of the parameters
				scCommand.Parameters.AddRange(aspParams)

				'fill data table
				sdaAdapter.Fill(dtData)

				'return populated data table
				Return dtData
			End Using
		Catch exThread As Threading.ThreadAbortException
			'ignore thread abort error
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbilnkTaskItems.GetDataTable: Error retrieving data from table ""ilnkTaskItems""" & _
					": " & ex.Message, ex)
		End Try
	End Function

#End Region

End Class
