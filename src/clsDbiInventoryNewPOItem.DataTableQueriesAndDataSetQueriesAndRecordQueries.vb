' Reads rows of the iInventoryNewPOItem table into new result objects, always selecting the same
' six columns. Every function except CheckOrderByClause works the same way. It builds its SQL
' text, opens its own connection from ApplicationVariables.gConnectionString, fills a fresh result
' through a SqlDataAdapter and closes the connection, so no state is shared between calls. Rows
' are filtered either by one ID bound as @InventoryNewPOItemID or by caller-supplied SqlParameters
' whose names also serve as column names. Any sort text is checked by CheckOrderByClause before it
' is appended. Failures other than a thread abort come back as an ApplicationException that wraps
' the original.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

#Region "Data Base Methods"
Partial Friend NotInheritable Class clsDbiInventoryNewPOItem
	''' <summary>
	''' Guards the ORDER BY text, which is concatenated into the SQL and cannot be bound as a
	''' parameter. The input is returned unchanged when every comma-separated term passes, so
	''' callers append exactly what was checked.
	''' </summary>
	Private Shared Function CheckOrderByClause(strOrderBy As String) As String
		' Nothing is rejected outright, so no sorted query can run without explicit sort text.
		If strOrderBy Is Nothing Then Throw New ApplicationException("Invalid ORDER BY clause.")
		' Each comma-separated piece is checked on its own. "[NewPONo] DESC, NewPOItemNo" gives
		' the terms "[NewPONo] DESC" and " NewPOItemNo", and both pass once trimmed.
		For Each strTerm As String In strOrderBy.Split(","c)
			' A term must be one run of word characters, brackets and dots, optionally followed by
			' whitespace and ASC or DESC in any case. An empty string or a trailing comma leaves
			' an empty term, which fails because the run needs at least one character. Text
			' containing spaces between names, semicolons, dashes or parentheses also fails.
			If Not Regex.IsMatch(strTerm.Trim(), "^[\[\]\w\.]+(\s+(ASC|DESC))?$", RegexOptions.IgnoreCase) Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If
		Next
		Return strOrderBy
	End Function

	''' <summary>
	''' Loads the rows with the given ID, sorted by the checked clause, into a new
	''' clsDtiInventoryNewPOItem that is filled directly rather than through a named table.
	''' </summary>
	Friend Shared Function GetDataTableSort(strOrderBy As String, intInventoryNewPOItemID As Integer) As clsDtiInventoryNewPOItem
		Try
			Dim strSQL As String
			' CheckOrderByClause runs while the string is built inside the Try. A rejected clause
			' therefore throws before any connection opens and is wrapped by the general Catch
			' below.
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID ORDER BY " + CheckOrderByClause(strOrderBy)

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					' AddWithValue infers the parameter type from the Integer argument. The ID
					' travels as a bound value, not as SQL text.
					sqlcmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						' Assigning to the function name sets the return value. The object is
						' created only after the connection has opened, and any later failure is
						' rethrown, so callers never receive a partly filled result.
						GetDataTableSort = New clsDtiInventoryNewPOItem
						sqldap.Fill(GetDataTableSort)
					End Using
				End Using
				' Closing explicitly is followed by disposal at End Using. Disposing an already
				' closed connection does no harm.
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			' A thread abort is rethrown with its own type instead of being wrapped, so abort
			' handling higher up still recognises it.
			Throw
		Catch excp As Exception
			' The original exception is kept as InnerException, and its message is appended for
			' display.
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Returns every row of the table with no WHERE or ORDER BY, so the row order is whatever the
	''' server produces.
	''' </summary>
	Friend Shared Function GetDataSet() As clsDsiInventoryNewPOItem
		Try
			Dim strSQL As String
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSet = New clsDsiInventoryNewPOItem
						' Rows are loaded into the DataTable named "iInventoryNewPOItem" inside
						' the returned object. That table is created if the object does not
						' already contain it.
						sqldap.Fill(GetDataSet, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Returns the whole table sorted by the checked clause, with no filter.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsiInventoryNewPOItem
		Try
			Dim strSQL As String
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] ORDER BY " + CheckOrderByClause(strOrderBy)

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSetSort = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSetSort, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Builds an equality filter from the parameters themselves. Each parameter name, minus its
	''' "@", is used as the column name, and the parameter is also the bound value.
	''' </summary>
	Friend Shared Function GetDataSet(ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				' A name without the leading "@" would not match the placeholder written into the
				' SQL, so it is refused before any connection is made.
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				Else
					' For a parameter named "@NewPONo", this adds the condition "[NewPONo] =
					' @NewPONo". Trim removes "@" from both ends of the name.
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			' Conditions are joined with AND, so "@NewPONo" and "@NewPOItemNo" require both
			' columns to match. With no parameters no WHERE is added and the whole table is
			' returned.
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					' The same parameter objects are attached, so each placeholder in the WHERE
					' text finds a value with a matching name.
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSet = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSet, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Same filter as the parameter overload of GetDataSet, followed by a checked sort. The WHERE
	''' clause must come before ORDER BY for the SQL to be valid, which is why the order of these
	''' two steps matters.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				Else
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")
			' The sort is checked only after the parameter names pass. With no parameters the text
			' becomes "... FROM [iInventoryNewPOItem] ORDER BY " followed by the clause.
			strSQL = strSQL & " ORDER BY " & CheckOrderByClause(strOrderBy)

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSetSort = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSetSort, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Like the parameter overload of GetDataSet, except that string values are matched with LIKE
	''' and all other values with equality.
	''' </summary>
	Friend Shared Function GetDataSetLike(ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				ElseIf TypeOf sqlparam.Value Is String Then
					' The choice depends on the runtime type of Value, not on SqlDbType. A value
					' of "PO1%" for "@NewPONo" gives "[NewPONo] LIKE @NewPONo" and matches any
					' value starting with PO1. Wildcards must be supplied by the caller. Without
					' them LIKE acts as equality, but "%", "_" and "[" in the value still act as
					' patterns.
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] LIKE " & sqlparam.ParameterName)
				Else
					' Non-string values, such as an Integer quantity, a date or DBNull, fall
					' through to plain equality.
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSetLike = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSetLike, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Combines the LIKE-or-equality filter of GetDataSetLike with a sort checked by
	''' CheckOrderByClause.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(strOrderBy As String, ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				ElseIf TypeOf sqlparam.Value Is String Then
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] LIKE " & sqlparam.ParameterName)
				Else
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")
			' The sort is appended after the WHERE text, in the same order as in GetDataSetSort
			' with parameters.
			strSQL = strSQL & " ORDER BY " & CheckOrderByClause(strOrderBy)

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSetLikeSort = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSetLikeSort, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Returns the rows whose ID equals the argument, as a result object. An ID with no match gives
	''' an empty table rather than Nothing.
	''' </summary>
	Friend Shared Function GetDataSet(intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem
		Try
			Dim strSQL As String
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSet = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSet, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function
	''' <summary>
	''' Same ID filter as the Integer overload of GetDataSet, with the checked sort appended after
	''' the WHERE text.
	''' </summary>
	Friend Shared Function GetDataSetSort(strOrderBy As String, intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem
		Try
			Dim strSQL As String
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID ORDER BY " + CheckOrderByClause(strOrderBy)

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetDataSetSort = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetDataSetSort, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Runs the same query as the Integer overload of GetDataSet and also returns the whole result
	''' object, not a single row. Callers read the row from its "iInventoryNewPOItem" table and must
	''' handle the case where that table is empty.
	''' </summary>
	Friend Shared Function GetRecord(intInventoryNewPOItemID As Integer) As clsDsiInventoryNewPOItem
		Try
			Dim strSQL As String
			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetRecord = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetRecord, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Equality filter built from parameter names, as in the parameter overload of GetDataSet. It
	''' returns every matching row, so more than one row can come back when the columns used do not
	''' identify a single row.
	''' </summary>
	Friend Shared Function GetRecord(ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				Else
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetRecord = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetRecord, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

	''' <summary>
	''' Uses LIKE for string parameter values and equality for all other values, exactly as
	''' GetDataSetLike does. It can likewise return zero, one or several rows.
	''' </summary>
	Friend Shared Function GetRecordLike(ParamArray aspParams As SqlParameter()) As clsDsiInventoryNewPOItem
		Try
			Dim strWhere As New List(Of String)
			Dim strSQL As String

			strSQL = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each sqlparam As SqlParameter In aspParams
				If Not sqlparam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlparam.ParameterName)
				ElseIf TypeOf sqlparam.Value Is String Then
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] LIKE " & sqlparam.ParameterName)
				Else
					strWhere.Add("[" & sqlparam.ParameterName.Trim("@"c) & "] = " & sqlparam.ParameterName)
				End If
			Next
			If strWhere.Count > 0 Then strSQL = strSQL & " WHERE " & Join(strWhere.ToArray, " AND ")

			Using sqlconn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlconn.Open()
				Using sqlcmd As New SqlCommand(strSQL, sqlconn)
					sqlcmd.Parameters.AddRange(aspParams)
					Using sqldap As New SqlDataAdapter(sqlcmd)
						GetRecordLike = New clsDsiInventoryNewPOItem
						sqldap.Fill(GetRecordLike, "iInventoryNewPOItem")
					End Using
				End Using
				sqlconn.Close()
			End Using
		Catch threxcp As Threading.ThreadAbortException
			Throw
		Catch excp As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetRecord: Error retrieving data from table ""iInventoryNewPOItem"": " + excp.Message, excp)
		End Try
	End Function

End Class
#End Region
