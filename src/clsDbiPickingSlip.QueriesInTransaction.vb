' Reads rows of the iPickingSlip table through a connection and optional transaction that the
' caller supplies. It returns either a clsDtiPickingSlip table or a clsDsiPickingSlip set. Every
' query selects the same five columns. The overloads differ in three ways: whether they filter by
' the PickingSlipID key, whether they build equality or LIKE conditions from SqlParameter names,
' and whether they append an ORDER BY. Any sort text from the caller first passes through
' GetOrderBy, which rebuilds it from the column array, and each query method wraps its failures in
' ApplicationException except ThreadAbortException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiPickingSlip

	''' <summary>
	''' These are the only column names GetOrderBy accepts, and a match is emitted with this array's
	''' casing, so adding a name here is what makes a column sortable. Names must stay distinct when
	''' case is ignored, because the match loop keeps the last hit.
	''' </summary>
	Private Shared ReadOnly astrSortColumns() As String = {"PickingSlipID", "PickingSlipDateTime", "PickingSlipTitle", "PickingSlipNote", "PickingSlipNo"}

	' Rebuilds a sort expression from the table's own columns and ASC/DESC
	Private Shared Function GetOrderBy(ByVal strOrderBy As String) As String
		' The null check runs before any splitting. Every caller invokes this inside its own Try,
		' so the caller receives this error wrapped in ApplicationException.
		If strOrderBy Is Nothing Then Throw New ArgumentNullException("strOrderBy")

		Dim arrItems As New List(Of String)

		' Each comma-separated item becomes one sort term. An empty string or a trailing comma
		' produces an empty item, which then fails the word-count check below.
		For Each strItem As String In strOrderBy.Split(","c)
			' Splitting on spaces, tabs and line breaks with empty entries removed accepts terms
			' like "PickingSlipNo   desc" or text spread over lines. A term must be one or two
			' words: a column, then an optional direction.
			Dim astrWords() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			If astrWords.Length = 0 OrElse astrWords.Length > 2 Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)

			Dim strColumn As String = astrWords(0)
			' Strips a table qualifier, bracketed or bare, without regard to case. For example,
			' "[iPickingSlip].[PickingSlipNo]" becomes "[PickingSlipNo]" here and "PickingSlipNo"
			' after the bracket step below.
			For Each strPrefix As String In New String() {"[iPickingSlip].", "iPickingSlip."}
				If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then strColumn = strColumn.Substring(strPrefix.Length)
			Next
			' The Length > 1 test stops a lone "[" from being cut. Only one outer pair of brackets
			' is removed, so "[[PickingSlipNo]]" still fails the lookup.
			If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)

			Dim strMatch As String = Nothing
			' The comparison is ordinal and ignores case, so "pickingslipno" matches and strMatch
			' takes the array's spelling "PickingSlipNo".
			For Each strName As String In astrSortColumns
				If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strName
			Next
			' Any name not in astrSortColumns is rejected, so the caller's own text never becomes
			' part of the column reference.
			If strMatch Is Nothing Then Throw New ArgumentException("Invalid sort column: " & astrWords(0))

			' The column is re-bracketed from the array entry, not from the caller's text.
			Dim strItemSql As String = "[" & strMatch & "]"
			If astrWords.Length = 2 Then
				' The direction is upper-cased, so "desc" is emitted as "DESC". A term with no
				' direction is emitted bare, and SQL Server then sorts ascending.
				Dim strDirection As String = astrWords(1).ToUpperInvariant()
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ArgumentException("Invalid sort direction: " & astrWords(1))
				strItemSql &= " " & strDirection
			End If

			arrItems.Add(strItemSql)
		Next

		' Worked example: "pickingslipno desc, iPickingSlip.PickingSlipDateTime" returns
		' "[PickingSlipNo] DESC, [PickingSlipDateTime]".
		Return Join(arrItems.ToArray, ", ")
	End Function

	#Region "Retrieve"

	' Returns datatable of records
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
		Try
			' The sort text is validated before any SQL is built, so a bad column or direction
			' fails without touching the database.
			strOrderBy = GetOrderBy(strOrderBy)
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				' The column name is taken from the parameter name, so each parameter must be
				' named after a column. For example, "@PickingSlipTitle" yields
				' "[PickingSlipTitle] = @PickingSlipTitle".
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Trim removes '@' from both ends of the name for the column part. The untrimmed
				' name stays as the placeholder that AddRange binds below.
				arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' With no parameters, no WHERE clause is added and every row is returned. Two or more
			' conditions must all hold, since they are joined with AND.
			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If

			strSql &= " ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' ADO.NET lets a SqlParameter belong to only one parameter collection. Callers
				' therefore pass new parameter objects to each call rather than reusing ones
				' already added to a command.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtiPickingSlip()
					' Fill opens the connection if it is closed and closes it again afterwards; a
					' connection carrying a transaction is already open and stays open. If the
					' connection has a pending local transaction, stTransaction must be that
					' transaction or the command fails. When no row matches, the returned table is
					' empty rather than Nothing.
					sdaAdapter.Fill(dtTable)

					Return dtTable
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			' The original exception is kept as InnerException and its message is appended. As a
			' result, validation errors from GetOrderBy also surface here as ApplicationException.
			Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns datatable of records
	Friend Shared Function GetDataTableLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
		Try
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' String values, including empty strings, produce LIKE, so the caller controls the
				' wildcards; for example, "PS%" matches values starting with PS. Other values,
				' including a Value of Nothing, fall through to equality.
				If TypeOf spParam.Value Is String Then
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' Conditions are ANDed, so mixing a LIKE string with an equality key narrows the
			' result to rows meeting both.
			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtiPickingSlip()
					sdaAdapter.Fill(dtTable)

					Return dtTable
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns datatable of records
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiPickingSlip
		Try
			' Validation comes first here too, so a bad sort fails before the LIKE conditions are
			' built.
			strOrderBy = GetOrderBy(strOrderBy)
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				If TypeOf spParam.Value Is String Then
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If

			' ORDER BY goes after the optional WHERE clause, as SQL requires; it holds only the
			' rebuilt text from GetOrderBy.
			strSql &= " ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtiPickingSlip()
					sdaAdapter.Fill(dtTable)

					Return dtTable
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns datatable of records
	Friend Shared Function GetDataTable(scConnection As SqlConnection, stTransaction As SqlTransaction, lngPickingSlipID As Long) As clsDtiPickingSlip
		Try
			Dim strSql As String

			' The key is passed as a parameter, not concatenated. An ID with no row produces an
			' empty table.
			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID"

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' AddWithValue infers the SQL type from the Long value, which maps to bigint.
				scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtiPickingSlip()
					sdaAdapter.Fill(dtTable)

					Return dtTable
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns datatable of records
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, lngPickingSlipID As Long) As clsDtiPickingSlip
		Try
			strOrderBy = GetOrderBy(strOrderBy)
			Dim strSql As String

			' The validated sort text is appended directly; it contains only bracketed names from
			' astrSortColumns and ASC or DESC.
			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtiPickingSlip()
					sdaAdapter.Fill(dtTable)

					Return dtTable
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataTable: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsiPickingSlip
		Try
			Dim strSql As String

			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					' Rows go into a table named "iPickingSlip" inside the set. Fill creates a
					' table by that name if the set has none.
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction) As clsDsiPickingSlip
		Try
			strOrderBy = GetOrderBy(strOrderBy)
			Dim strSql As String

			' With no filter, the whole table is returned in the order GetOrderBy produced.
			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
		Try
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' Unlike the Like variants, this builds equality for every value, strings
				' included, so "%" in a string is matched literally.
				arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					' This uses the same table name as the other dataset methods, so callers can
					' read results from any of them through the "iPickingSlip" table.
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
		Try
			strOrderBy = GetOrderBy(strOrderBy)
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If

			strSql &= " ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				' The same parameter objects that named the WHERE columns are bound here, so
				' placeholders and values stay paired by name.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSetLike(scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
		Try
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				' The choice depends on the runtime type of Value, not on SqlDbType. A parameter
				' typed as a string column but holding Nothing therefore gets "=".
				If TypeOf spParam.Value Is String Then
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, scConnection As SqlConnection, stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiPickingSlip
		Try
			strOrderBy = GetOrderBy(strOrderBy)
			Dim arrWhere As New List(Of String)

			Dim strSql As String = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

				If TypeOf spParam.Value Is String Then
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					arrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If arrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(arrWhere.ToArray, " AND ")
			End If

			' The sort is appended after the mixed LIKE/equality WHERE clause.
			strSql &= " ORDER BY " & strOrderBy


			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	' Returns dataset of records
	Friend Shared Function GetDataSet(scConnection As SqlConnection, stTransaction As SqlTransaction, lngPickingSlipID As Long) As clsDsiPickingSlip
		Try
			Dim strSql As String

			' This is a single-row lookup by key into a dataset; a missing ID leaves the
			' "iPickingSlip" table with no rows.
			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID"

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiPickingSlip.GetDataSet: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	#End Region


	#Region "GetFromDB"

	' Returns dataset of records
	Friend Shared Function GetRecord(scConnection As SqlConnection, stTransaction As SqlTransaction, lngPickingSlipID As Long) As clsDsiPickingSlip
		Try
			Dim strSql As String

			' This runs the same key query as the keyed GetDataSet and differs only in the method
			' name carried by its error message.
			strSql = "SELECT [PickingSlipID], [PickingSlipDateTime], [PickingSlipTitle], [PickingSlipNote], [PickingSlipNo] FROM [iPickingSlip] WHERE [PickingSlipID] = @PickingSlipID"

			Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
				scCommand.Parameters.AddWithValue("@PickingSlipID", lngPickingSlipID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsSet As New clsDsiPickingSlip()
					sdaAdapter.Fill(dsSet, "iPickingSlip")

					Return dsSet
				End Using
			End Using
		Catch exError As ThreadAbortException
			'Throws by Response.Redirect and Server.Transfer
			Throw
		Catch exError As Exception
			' The message names GetRecord, so callers can tell which entry point failed.
			Throw New ApplicationException("clsDbiPickingSlip.GetRecord: Error retrieving data from table ""iPickingSlip"": " & exError.Message, exError)
		End Try
	End Function

	#End Region

End Class
