' Reads rows of the iInventoryReceive table over SqlClient and returns them in the typed
' containers clsDtiInventoryReceive (one table) or clsDsiInventoryReceive (a data set). Every
' method builds one SELECT statement. It then opens a connection from
' ApplicationVariables.gConnectionString, runs the statement through a SqlDataAdapter and fills a
' new container. Filters come either from a Long ID or from caller-supplied SqlParameter objects,
' whose names become column names in the WHERE clause. A caller-supplied sort string is passed
' through CheckOrderByClause before it is appended. Failures other than a thread abort reach
' callers as an ApplicationException that wraps the original error.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryReceive

#Region "Methods Returning clsDtiInventoryReceive"
	''' <summary>
	''' Returns a single typed table filtered by the given parameters and sorted by strOrderBy.
	''' String values are matched with LIKE and all other values with equality. The parameter
	''' objects are attached to this call's command, and a SqlParameter can belong to only one
	''' parameter collection. Each call therefore needs parameter objects that are not already
	''' attached to another command. With no parameters, every row of the table comes back in the
	''' requested order.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryReceive

		Try

			Dim aslstWhereClause As Generic.List(Of String)
			Dim sppThis As SqlParameter
			Dim strProcedure As String

			' Add select statement
			aslstWhereClause = New Generic.List(Of String)
			' Every query in this class selects the same nine columns from iInventoryReceive, so
			' any change to the column list has to be repeated in each method.
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Add where clause
			For Each sppThis In aspParams
				' The column name is taken from the parameter name itself, so a name without the
				' leading @ could not be matched to a placeholder. It is rejected before any SQL
				' is built or any connection is opened.
				If Not sppThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sppThis.ParameterName)
				ElseIf TypeOf (sppThis.Value) Is String Then
					' Trim removes @ from both ends, turning "@InventoryReceiveSupplier" into
					' "[InventoryReceiveSupplier] LIKE @InventoryReceiveSupplier". Any wildcards
					' must be in the value itself: "Steel%" matches values starting with Steel,
					' while "Steel" with no wildcard matches only that exact text.
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] LIKE " & sppThis.ParameterName)
				Else
					' Non-string values, such as a Long for @InventoryReceiveQuantity, give
					' "[InventoryReceiveQuantity] = @InventoryReceiveQuantity". A DBNull value
					' compared with = matches no rows under standard SQL NULL semantics.
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] = " & sppThis.ParameterName)
				End If
			Next

			' Add WHERE clause
			If aslstWhereClause.Count > 0 Then
				' Conditions are joined with AND, so each added parameter narrows the result. For
				' example, two parameters give "WHERE [A] LIKE @A AND [B] = @B".
				strProcedure &= " WHERE " & Join(aslstWhereClause.ToArray, " AND ")
			End If

			' ORDER BY has to follow the WHERE clause in SQL, so it is appended only after the
			' filter is complete. The check runs first so that a rejected string never reaches the
			' command text.
			CheckOrderByClause(strOrderBy)
			strProcedure &= " ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataTableLikeSort = New clsDtiInventoryReceive
						' The connection is already open, so Fill leaves it open for the explicit
						' Close below. If Fill throws, End Using still disposes and closes the
						' connection. When no row matches, the returned table is empty rather than
						' Nothing.
						nvaDataAdapter.Fill(GetDataTableLikeSort)

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			' A thread abort is rethrown unchanged so that it is not wrapped in the
			' ApplicationException of the next handler.
			Throw

		Catch nvaException As Exception

			' The original exception is kept as InnerException, and its message is copied into the
			' new text so that callers logging only Message still see the cause.
			Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Returns the rows whose InventoryReceiveID equals the given value as a single typed table,
	''' with no ORDER BY. The ID goes to the server as a parameter, not as text inside the SQL.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal lngInventoryReceiveID As Long) As clsDtiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]" & _
				" WHERE [InventoryReceiveID] = @InventoryReceiveID"

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataTable = New clsDtiInventoryReceive
						' An ID that matches nothing yields an empty table, so callers check the
						' row count instead of catching an error.
						nvaDataAdapter.Fill(GetDataTable)

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function


	''' <summary>
	''' Same filter as GetDataTable(Long), but with the caller's sort appended. The sort string is
	''' validated before the statement text is assembled.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryReceiveID As Long) As clsDtiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			CheckOrderByClause(strOrderBy)
			' The validated sort string is concatenated directly, because ORDER BY columns cannot
			' be passed as SQL parameters.
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]" & _
				" WHERE [InventoryReceiveID] = @InventoryReceiveID ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataTableSort = New clsDtiInventoryReceive
						nvaDataAdapter.Fill(GetDataTableSort)

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

#End Region

#Region "Fill DataSet"
	''' <summary>
	''' Returns every row of iInventoryReceive, unfiltered and unsorted, inside a typed data set.
	''' Calling GetDataSet() with no arguments resolves to this overload rather than the ParamArray
	''' one.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data tables
						GetDataSet = New clsDsiInventoryReceive
						' The source table name tells Fill which table of the data set receives
						' the rows. If the data set already has a table named iInventoryReceive,
						' the rows go there; otherwise Fill creates a table with that name.
						nvaDataAdapter.Fill(GetDataSet, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function


	''' <summary>
	''' Returns every row sorted by strOrderBy. An empty sort string passes the check but leaves a
	''' bare ORDER BY in the statement, which the server rejects; the resulting error is then
	''' wrapped like any other.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			CheckOrderByClause(strOrderBy)
			' The order string is appended with no WHERE clause, so the whole table is returned in
			' the requested order.
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data tables
						GetDataSetSort = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSetSort, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Filters with equality only, even for string values. This is the difference from
	''' GetDataSetLike, where strings use LIKE. A string value of "Steel%" here matches only the
	''' literal text, percent sign included. With zero parameters the whole table is returned.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

		Try

			Dim aslstWhereClause As Generic.List(Of String)
			Dim sppThis As SqlParameter
			Dim strProcedure As String

			' Add select statement
			aslstWhereClause = New Generic.List(Of String)
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Add where clause
			For Each sppThis In aspParams
				If Not sppThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sppThis.ParameterName)
				Else
					' For example, "@InventoryReceivePONumber" becomes "[InventoryReceivePONumber]
					' = @InventoryReceivePONumber".
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] = " & sppThis.ParameterName)
				End If
			Next

			' Add WHERE clause
			If aslstWhereClause.Count > 0 Then
				' The WHERE keyword is added only when at least one condition exists, so an empty
				' parameter list leaves the statement valid.
				strProcedure &= " WHERE " & Join(aslstWhereClause.ToArray, " AND ")
			End If

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSet = New clsDsiInventoryReceive
						' The parameter objects were added to this command, so reusing them in a
						' later call needs new SqlParameter instances.
						nvaDataAdapter.Fill(GetDataSet, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Equality filter with sorting. The filter is built as in GetDataSet(ParamArray), and the sort
	''' string is checked and appended last.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

		Try

			Dim aslstWhereClause As Generic.List(Of String)
			Dim sppThis As SqlParameter
			Dim strProcedure As String

			' Add select statement
			aslstWhereClause = New Generic.List(Of String)
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Add where clause
			For Each sppThis In aspParams
				If Not sppThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sppThis.ParameterName)
				Else
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] = " & sppThis.ParameterName)
				End If
			Next

			' Add WHERE clause
			If aslstWhereClause.Count > 0 Then
				strProcedure &= " WHERE " & Join(aslstWhereClause.ToArray, " AND ")
			End If

			' The check runs after the WHERE conditions are assembled but before anything is sent,
			' so an invalid sort still fails without a database round trip.
			CheckOrderByClause(strOrderBy)
			strProcedure &= " ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSetSort = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSetSort, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Same filter rules as GetDataTableLikeSort: strings use LIKE and other values use equality.
	''' The result is a data set with no ORDER BY, so row order is whatever the server returns.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

		Try

			Dim aslstWhereClause As Generic.List(Of String)
			Dim sppThis As SqlParameter
			Dim strProcedure As String

			' Add select statement
			aslstWhereClause = New Generic.List(Of String)
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Add where clause
			For Each sppThis In aspParams
				If Not sppThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sppThis.ParameterName)
				ElseIf TypeOf (sppThis.Value) Is String Then
					' Only the runtime type of Value decides between LIKE and =. A number passed
					' as text, such as "12", is therefore compared with LIKE.
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] LIKE " & sppThis.ParameterName)
				Else
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] = " & sppThis.ParameterName)
				End If
			Next

			' Add WHERE clause
			If aslstWhereClause.Count > 0 Then
				strProcedure &= " WHERE " & Join(aslstWhereClause.ToArray, " AND ")
			End If

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSetLike = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSetLike, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Data set counterpart of GetDataTableLikeSort. It applies the same LIKE/equality filter and
	''' the same ORDER BY handling, but fills the named table inside a clsDsiInventoryReceive.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryReceive

		Try

			Dim aslstWhereClause As Generic.List(Of String)
			Dim sppThis As SqlParameter
			Dim strProcedure As String

			' Add select statement
			aslstWhereClause = New Generic.List(Of String)
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

			' Add where clause
			For Each sppThis In aspParams
				If Not sppThis.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sppThis.ParameterName)
				ElseIf TypeOf (sppThis.Value) Is String Then
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] LIKE " & sppThis.ParameterName)
				Else
					aslstWhereClause.Add("[" & sppThis.ParameterName.Trim("@"c) & "] = " & sppThis.ParameterName)
				End If
			Next

			' Add WHERE clause
			If aslstWhereClause.Count > 0 Then
				strProcedure &= " WHERE " & Join(aslstWhereClause.ToArray, " AND ")
			End If

			' Validation happens after the parameter names are checked, so a bad parameter name is
			' reported before a bad sort string.
			CheckOrderByClause(strOrderBy)
			strProcedure &= " ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddRange(aspParams)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSetLikeSort = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSetLikeSort, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Returns the rows whose InventoryReceiveID equals the given value as a data set. A Long
	''' argument resolves to this overload, not to the ParamArray overload.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSet = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSet, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function


	''' <summary>
	''' ID filter plus sort, returned as a data set. If strOrderBy fails validation, no connection
	''' is opened at all.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			CheckOrderByClause(strOrderBy)
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID ORDER BY " & strOrderBy

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetDataSetSort = New clsDsiInventoryReceive
						nvaDataAdapter.Fill(GetDataSetSort, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

	''' <summary>
	''' Builds the same query as GetDataSet(Long) and returns the same kind of data set. It differs
	''' only in the method name placed in the error message.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive

		Try

			Dim strProcedure As String

			' Add select statement
			strProcedure = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName]" & _
				", [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"

			' Create connection to database with
			Using nvaDbConnection As New System.Data.SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				' Open connection
				nvaDbConnection.Open()

				' Create command object
				Using nvaCommand As New System.Data.SqlClient.SqlCommand(strProcedure, nvaDbConnection)

					' Add parameters
					nvaCommand.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

					' Create data adapter
					Using nvaDataAdapter As New System.Data.SqlClient.SqlDataAdapter(nvaCommand)

						' Fill the data table
						GetRecord = New clsDsiInventoryReceive
						' When the ID does not exist, the iInventoryReceive table in the returned
						' data set is empty.
						nvaDataAdapter.Fill(GetRecord, "iInventoryReceive")

					End Using

				End Using

				' Close connection
				nvaDbConnection.Close()

			End Using

		Catch nvaException As ThreadAbortException

			Throw

		Catch nvaException As Exception

			' The method name in the message identifies which lookup failed. The inner exception
			' carries the SqlClient details.
			Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table " & Chr(34) & "iInventoryReceive" & Chr(34) & ": " & nvaException.Message, nvaException)

		End Try

	End Function

#End Region

	' Allows only column names, brackets, dots, commas and spaces (e.g. "[Col1] DESC, [Col2]")
	Private Shared Sub CheckOrderByClause(ByVal strOrderBy As String)

		' Nothing skips the pattern test entirely, and an empty string also passes because the
		' pattern allows zero characters. \w accepts letters, digits and underscore, so
		' "[InventoryReceiveDate] DESC, InventoryReceiveID" passes. "InventoryReceiveDate; SELECT
		' 1" fails on the semicolon, and text containing quotes, parentheses or hyphens also
		' fails.
		If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\]\.,]*$") Then
			Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
		End If

	End Sub

End Class
