' Reads rows of the xPriceView table into typed containers: the GetDataTable family fills a
' clsDtxPriceView table and the GetDataSet family fills a clsDsxPriceView data set. Every method
' issues the same ten-column SELECT and varies only in what it appends: an ORDER BY clause, a
' WHERE clause built from SqlParameter names, a LIKE variant of that WHERE clause, or a fixed
' PriceViewID filter. The caller supplies the SqlConnection. SqlDataAdapter.Fill opens a closed
' connection and closes it afterwards, but leaves an already open one open. Failures other than
' thread aborts reach the caller as an ApplicationException that wraps the original error.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Collections.Generic
Partial Friend NotInheritable Class clsDbxPriceView

#Region "Get DataTable Methods"

	''' <summary>
	''' Returns every row of xPriceView, unfiltered and in whatever order the server produces. When
	''' the table is empty, the result is an empty clsDtxPriceView rather than Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtxPriceView
		Try
			' The column list is the same in every method of this file, so adding or renaming a
			' column means editing each query string.
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			' The command and adapter are disposed when the block exits, but the filled table is
			' returned to the caller and stays usable.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			' The message is prefixed with the method and table, and the original exception is
			' kept as InnerException so its type and stack trace are not lost.
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' strOrderBy is concatenated into the SQL exactly as given, so it must be ORDER BY clause text
	''' such as "[PriceViewCost] DESC, [PriceViewID]". An empty string leaves a bare ORDER BY, which
	''' the server rejects; that error surfaces as the wrapped ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Builds an equality filter from the parameter names: each parameter's name, minus the @, is
	''' taken as a column name. With no parameters, no WHERE clause is added and all rows come back.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				' This ApplicationException is raised inside the Try, so the Catch below wraps it
				' once more. The caller sees the "Error retrieving data" message with this one as
				' InnerException.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Trim removes @ from both ends of the name. For example, parameters @PrivilegeID
				' and @PriceViewCost produce "WHERE [PrivilegeID] = @PrivilegeID AND
				' [PriceViewCost] = @PriceViewCost". A DBNull value gives "= NULL", which matches
				' no row under SQL Server's default ANSI_NULLS setting.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' The caller's own SqlParameter objects are added to this command. A SqlParameter
				' can belong to only one collection at a time, so callers should pass fresh
				' parameter objects on each call.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Works like the filtered GetDataTable overload but also sorts. strOrderBy follows the same
	''' rules as in GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			' ORDER BY is appended only after the WHERE clause is complete, because SQL requires
			' the filter to come before the sort.
			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Works like the filtered GetDataTable, except that parameters whose value is a String are
	''' compared with LIKE, so the caller supplies any wildcards. For example, Value "A%" matches
	''' values that start with A, while Value "A" behaves much like equality.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' The test is on the runtime type of Value, not on DbType. A string-typed
				' parameter whose Value is Nothing or DBNull therefore falls to the "=" branch.
				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Combines the LIKE filtering of GetDataTableLike with the verbatim ORDER BY text of
	''' GetDataTableSort. The sort is appended after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Filters on PriceViewID alone. If no row has that ID, an empty table is returned rather than
	''' Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidPriceViewID As Guid) As clsDtxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Guid, which makes the parameter a
				' uniqueidentifier.
				scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Same PriceViewID lookup, followed by the caller's ORDER BY text.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidPriceViewID As Guid) As clsDtxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtData As New clsDtxPriceView()
					sdaAdapter.Fill(dtData)
					Return dtData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

#End Region

#Region "Get Dataset Methods"

	''' <summary>
	''' Returns all rows of xPriceView inside a new clsDsxPriceView data set instead of a standalone
	''' table.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsxPriceView()
					' Fill places the rows in the data set table named "xPriceView". If the typed
					' data set already defines that table, its schema is used; otherwise the
					' adapter creates a table with that name.
					sdaAdapter.Fill(dsData, "xPriceView")
					Return dsData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			' Same wrapping as in the DataTable methods, with this method's name and the original
			' exception kept as InnerException.
			Throw New System.ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' The data set counterpart of GetDataTableSort. strOrderBy is appended verbatim, so an empty
	''' string produces invalid SQL.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsxPriceView()
					sdaAdapter.Fill(dsData, "xPriceView")
					Return dsData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' The data set counterpart of the filtered GetDataTable. Parameter names become column names
	''' in an AND-joined equality filter, and an empty parameter list returns all rows.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					' Raised inside the Try, so the Catch below wraps it again before it reaches
					' the caller.
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsxPriceView()
					sdaAdapter.Fill(dsData, "xPriceView")
					Return dsData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Filters on the parameter names as in GetDataSet, then appends the ORDER BY text after the
	''' WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsxPriceView()
					sdaAdapter.Fill(dsData, "xPriceView")
					Return dsData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' The data set counterpart of GetDataTableLike: parameters with a String value use LIKE, and
	''' all others use "=".
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDsxPriceView
		Try
			Dim lstWhere As New List(Of String)()

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' As in GetDataTableLike, a Nothing or DBNull value fails this type test, so that
				' parameter is matched with "=".
				If TypeOf (spParam.Value) Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSQL &= " WHERE " & String.Join(" AND ", lstWhere.ToArray())
			End If

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' The parameters become owned by this command's collection, so passing the same
				' SqlParameter objects to another call can fail with an exception.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsData As New clsDsxPriceView()
					sdaAdapter.Fill(dsData, "xPriceView")
					Return dsData
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New System.ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & excError.Message, excError)

		End Try
	End Function

#End Region

End Class
