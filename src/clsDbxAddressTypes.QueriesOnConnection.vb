' Reads rows of the xAddressTypes table, always the same three columns, into a new
' clsDtxAddressTypes table or clsDsxAddressTypes dataset over a connection the caller supplies.
' Each query method builds its SQL text and may add two clauses: a WHERE clause built from the
' caller's parameters and an ORDER BY clause checked by ValidateOrderByClause. A SqlDataAdapter
' then fills the new container, which the method returns. The parameter-array variants take column
' names from parameter names, so a parameter named @X filters column [X], and the Like variants
' compare string values with LIKE instead of =. Every failure except a thread abort reaches the
' caller as an ApplicationException that wraps the original error.
Partial Friend NotInheritable Class clsDbxAddressTypes

#Region "GetDataTable Functions"

	Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			' The column list is the same in every query here, so the filled container has the
			' same three columns whichever method produced it.
			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				' The name is checked because the column name is cut out of it. This exception is
				' raised inside the Try, so the caller gets it wrapped by the general handler
				' below, with that handler's prefix added.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Trim strips '@' from both ends, so @AddressTypeID becomes [AddressTypeID]. The
				' parameter name must therefore spell a real column, or the server rejects the
				' query. A parameter whose Value is DBNull produces = NULL, which SQL Server does
				' not match under its default ANSI_NULLS setting.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			' The command only borrows the caller's connection, so disposing it at End Using does
			' not close or dispose the connection. A SqlParameter can belong to only one parameter
			' collection, so AddRange below throws if a parameter object is still attached to
			' another command. Pass new parameter objects on each call.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					' A new container is created on every call, so no two callers ever share a
					' result.
					Dim dtxAddressTypes As New clsDtxAddressTypes

					' Fill opens the connection if it is closed and closes it again afterwards,
					' but leaves open a connection the caller opened. A query matching no rows
					' returns an empty table, not Nothing.
					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			' Rethrowing here lets a thread abort pass through unchanged instead of being wrapped
			' by the next handler.
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			' All other errors are wrapped with the original kept as InnerException, including the
			' '@' check and a rejected ORDER BY. Every DataTable method in this region uses this
			' same GetDataTable prefix.
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Same filter as the parameter-array GetDataTable, plus a caller-supplied sort. Because
	''' strOrderBy is spliced into the SQL text, it passes through ValidateOrderByClause first. A
	''' Nothing or empty value throws instead of returning unsorted rows.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			'Add the ORDER BY clause
			strSelect += " ORDER BY " & ValidateOrderByClause(strOrderBy)

			' The ORDER BY was appended after the WHERE clause, the order SQL requires. With no
			' parameters the text is simply the SELECT followed by ORDER BY and the validated
			' sort.
			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dtxAddressTypes As New clsDtxAddressTypes

					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Works like the parameter-array GetDataTable, except that a parameter whose Value is a String
	''' is compared with LIKE, so the caller supplies any wildcards. For example, "Ho%" matches
	''' Home, while "Home" without % matches only that exact text, subject to the column's
	''' collation.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' TypeOf Nothing Is String is False, so a parameter with no Value falls to the =
				' branch. Only a .NET String value switches to LIKE, whatever SqlDbType the
				' parameter declares.
				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dtxAddressTypes As New clsDtxAddressTypes

					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Combines the string LIKE matching of GetDataTableLike with the validated sort of
	''' GetDataTableSort, WHERE first and ORDER BY last.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			'Add the ORDER BY clause
			strSelect += " ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dtxAddressTypes As New clsDtxAddressTypes

					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Looks up rows by AddressTypeID with a fixed WHERE clause and returns every matching row. An
	''' ID that is not present gives an empty table, not an error.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngAddressTypeID As System.Int64) As clsDtxAddressTypes

		Try
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]" & _
				" WHERE [AddressTypeID] = @AddressTypeID"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				' AddWithValue infers the SQL type from the Int64 argument, so the parameter is
				' sent as bigint.
				scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dtxAddressTypes As New clsDtxAddressTypes

					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngAddressTypeID As System.Int64) As clsDtxAddressTypes

		Try
			' The sort text is still required and validated here, even though the rows are already
			' filtered to a single AddressTypeID value.
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]" & _
				" WHERE [AddressTypeID] = @AddressTypeID" & _
				" ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dtxAddressTypes As New clsDtxAddressTypes

					sdaAdapter.Fill(dtxAddressTypes)

					Return dtxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region "GetDataSet Functions"

	''' <summary>
	''' Loads the whole table, unfiltered and unsorted, into a new dataset.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsxAddressTypes

		Try
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					' Naming the source table makes Fill put the rows into the dataset's table
					' called xAddressTypes. If the dataset has no table of that name, Fill adds
					' one, so changing this name would leave a typed table of the old name empty.
					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Returns the whole table sorted by the validated strOrderBy. The server orders the rows
	''' before Fill adds them, so the dataset rows follow that order.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsxAddressTypes

		Try
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]" & _
				" ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Dataset counterpart of the parameter-array GetDataTable. The WHERE clause is built by the
	''' same rules; only the container and the error prefix differ.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Dataset counterpart of the parameter-array GetDataTableSort: equality filter first, then the
	''' validated ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			'Add the ORDER BY clause
			strSelect += " ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Dataset counterpart of GetDataTableLike: String values use LIKE with caller-supplied
	''' wildcards, and all other values use =.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Dataset counterpart of GetDataTableLikeSort, with the same string-to-LIKE rule and validated
	''' sort.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAddressTypes

		Try
			'Build the list of fields that caller specified
			Dim lstWhere As New System.Collections.Generic.List(Of String)

			Dim strSelect As String = "SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			'Build a WHERE statement
			For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			'Now glue the WHERE statement to the SELECT statement
			If lstWhere.Count > 0 Then strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")

			'Add the ORDER BY clause
			strSelect += " ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)

				'Add the parameters to the SqlCommand object, then fill dataset
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Key lookup into a dataset; an unknown ID leaves the xAddressTypes table empty.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngAddressTypeID As System.Int64) As clsDsxAddressTypes

		Try
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]" & _
				" WHERE [AddressTypeID] = @AddressTypeID"

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Key lookup into a dataset with the sort text validated and appended after the fixed WHERE
	''' clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
		ByVal lngAddressTypeID As System.Int64) As clsDsxAddressTypes

		Try
			Dim strSelect As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]" & _
				" WHERE [AddressTypeID] = @AddressTypeID" & _
				" ORDER BY " & ValidateOrderByClause(strOrderBy)

			Using scCommand As New System.Data.SqlClient.SqlCommand(strSelect, scConnection)
				scCommand.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scCommand)
					Dim dsxAddressTypes As New clsDsxAddressTypes

					sdaAdapter.Fill(dsxAddressTypes, "xAddressTypes")

					Return dsxAddressTypes
				End Using
			End Using

		Catch exThread As System.Threading.ThreadAbortException
			Throw 'Ignore ThreadAbortExceptions

		Catch ex As System.Exception
			Throw New System.ApplicationException("clsDbxAddressTypes.GetDataSet: " & _
				"Error retrieving data from table ""xAddressTypes"": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region "Helper Functions"

	'Accept only a list of column names, each optionally followed by ASC or DESC
	Private Shared Function ValidateOrderByClause(ByVal strOrderBy As String) As String
		' An item is a name, either in brackets (any characters except ]) or as word characters,
		' optionally dotted as in [xAddressTypes].[AddressTypeName], then optionally ASC or DESC
		' after whitespace. A bare number such as 2 also matches \w+, and SQL Server reads it as a
		' column position.
		Dim strItem As String = "\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?\s*"

		' Nothing is tested first because Regex.IsMatch throws on a Nothing input. The ^ and $
		' anchors force the whole string to be comma-separated items, so "AddressTypeName DESC,
		' [AddressTypeID]" passes while "AddressTypeName; x" fails at the semicolon. IgnoreCase
		' also admits asc or Desc. An empty or all-space string fails, since each item needs at
		' least one name character.
		If strOrderBy Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
			"^" & strItem & "(," & strItem & ")*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
			' When strOrderBy is Nothing, the message ends after the colon, because concatenating
			' Nothing adds no text.
			Throw New System.ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
		End If

		' The text is returned exactly as given, spacing and case included, not rebuilt from the
		' match. Names are not checked against the table, so an unknown column passes here and
		' fails only at the server.
		Return strOrderBy
	End Function

#End Region

End Class
