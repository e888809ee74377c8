' Reads rows of the iPickingSlipItem table inside a caller's connection and transaction, and
' returns them either as a clsDtiPickingSlipItem table or inside a clsDsiPickingSlipItem set.
' Every method selects the same five columns and differs only in how the WHERE and ORDER BY parts
' are formed: none, a single PickingSlipItemID, equality tests built from SqlParameter names, or
' LIKE tests for String values. Filter methods first turn each parameter name into a column test
' joined by AND, then attach those same parameters to the command, so values travel as parameters
' rather than as SQL text. Each method builds and disposes its own command and adapter, leaves the
' connection and transaction to the caller, and wraps any failure other than a thread abort in an
' ApplicationException that keeps the original as its inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiPickingSlipItem


#Region " Get Data Table "

	''' <summary>
	''' Returns every row ordered by strOrderBy, which is appended verbatim after ORDER BY, so it
	''' must be valid T-SQL over these columns, e.g. "[PickingSlipID], [ItemID] DESC"; an empty
	''' string leaves a bare ORDER BY, and the server error then surfaces as the wrapped
	''' ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(strOrderBy As String, _
			scConnection As SqlConnection, stTransaction As SqlTransaction) _
			As clsDtiPickingSlipItem

		Try
			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem] " & _
					 "ORDER BY " & strOrderBy
			' Binding stTransaction matters when the connection has an open local transaction,
			' since SqlClient refuses to run a command on such a connection without it; the read
			' then also sees rows that transaction has written but not yet committed.
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					' Fill leaves an empty table, not Nothing, when no rows match; it opens a
					' closed connection and closes it again, but a connection carrying a
					' transaction is already open and is left open.
					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Thread aborts are rethrown as they are, so they escape the wrapping applied to every
			' other error below.
			Throw
		Catch ex As Exception
			' The original message is copied into the new text and the exception kept as
			' InnerException, so callers can log one line yet still reach the SqlException
			' details.
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function

	Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				' A name without '@' would produce a column test pointing at no SQL parameter, so
				' it is rejected before any SQL is built; the Catch below rewraps it, so callers
				' see this text nested inside the table error message.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Trim strips '@' from both ends of the name; the bracketed result must match a
				' real column or the server rejects the query, and passing the same name twice
				' declares the variable twice and also fails on the server.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			' WHERE is added only when at least one parameter was given; Join puts AND between the
			' tests, so a row must satisfy every condition.
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				' The caller's SqlParameter objects are attached as they are, so their types and
				' values reach the server unchanged; since a SqlParameter can belong to only one
				' collection, callers pass fresh objects for each call rather than ones already
				' given to another command.
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' ORDER BY must follow WHERE in T-SQL, so this append has to stay after the filter
			' step.
			strGet &= " ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function

	Friend Shared Function GetDataTableLike(scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' The choice rests on the runtime type of Value: numbers, dates and DBNull.Value
				' get "=", and with ANSI_NULLS on an "=" test against NULL matches no row.
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Combines the LIKE/equality filter of GetDataTableLike with the trailing ORDER BY of the Sort
	''' methods; strOrderBy follows the same rule as there.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDtiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' Appended after the optional WHERE, so with no parameters the text is simply the full
			' select followed by ORDER BY.
			strGet &= " ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Looks up rows by key through a fixed parameter, so no name checks are needed; the table
	''' holds the rows whose PickingSlipItemID equals the value, and is empty when none do.
	''' </summary>
	Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, _
			lngPickingSlipItemID As Long) As clsDtiPickingSlipItem

		Try
			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem] " & _
					 "WHERE [PickingSlipItemID] = @PickingSlipItemID"
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				' AddWithValue infers the SQL type from the Long, so the key is sent as bigint.
				cmdGet.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Same key lookup with strOrderBy appended after the WHERE clause, under the same verbatim
	''' rule as the other Sort methods.
	''' </summary>
	Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction, lngPickingSlipItemID As Long) As clsDtiPickingSlipItem

		Try
			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem] " & _
					 "WHERE [PickingSlipItemID] = @PickingSlipItemID " & _
					 "ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dtiPickingSlipItem As New clsDtiPickingSlipItem

					daGet.Fill(dtiPickingSlipItem)
					Return dtiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function

#End Region

#Region " Get Data Set "

	''' <summary>
	''' Returns all rows inside a new clsDsiPickingSlipItem rather than a bare table, for callers
	''' that work with the set.
	''' </summary>
	Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction) _
			As clsDsiPickingSlipItem

		Try
			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					' Rows go into the set's table named "iPickingSlipItem"; Fill creates a table
					' of that name if the set has none, so readers should look it up by this exact
					' name.
					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The message names GetDataSet so set failures can be told apart from table failures
			' in logs.
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' All rows placed in a set and ordered by strOrderBy, which is appended verbatim as in
	''' GetDataTableSort.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction) As clsDsiPickingSlipItem

		Try
			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem] " & _
					 "ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Set form of the equality filter: each parameter name minus '@' must be a column, and no
	''' parameters means no WHERE and every row.
	''' </summary>
	Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function

	''' <summary>
	''' Set form of the filtered Sort query: equality tests joined by AND, then ORDER BY strOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			strGet &= " ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Set form of GetDataTableLike: String values are matched with LIKE using the caller's
	''' wildcards, all other values with equality.
	''' </summary>
	Friend Shared Function GetDataSetLike(scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function


	''' <summary>
	''' Set form of GetDataTableLikeSort: LIKE for String values, equality otherwise, with
	''' strOrderBy appended after the WHERE part.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, scConnection As SqlConnection, _
			stTransaction As SqlTransaction, _
			ParamArray aspParams() As SqlParameter) As clsDsiPickingSlipItem

		Try
			Dim lstWhere As New List(Of String)
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strGet As String
			strGet = "SELECT [PickingSlipItemID], " & _
					 "[PickingSlipID], " & _
					 "[ItemID], " & _
					 "[PickingSlipItemNote], " & _
					 "[PickingSlipItemQty] " & _
					 "FROM [iPickingSlipItem]"
			If lstWhere.Count > 0 Then strGet &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' As in the table variants, the ORDER BY is added only after the WHERE text is
			' complete.
			strGet &= " ORDER BY " & strOrderBy
			Using cmdGet As New SqlCommand(strGet, scConnection, stTransaction)
				cmdGet.Parameters.AddRange(aspParams)
				Using daGet As New SqlDataAdapter(cmdGet)
					Dim dsiPickingSlipItem As New clsDsiPickingSlipItem

					daGet.Fill(dsiPickingSlipItem, "iPickingSlipItem")
					Return dsiPickingSlipItem
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table " & _
				Chr(34) & "iPickingSlipItem" & Chr(34) & ": " & ex.Message, ex)
		End Try

	End Function

#End Region

End Class
