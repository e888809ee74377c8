Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxFormMenu


#Region " FillDataSet Methods "

	''' <summary>
	''' Accepts an open SQL connection (does not Dispose of the connection object), fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An open SQL connection</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsxFormMenu 
		Try
			' The ORDER BY text is joined into the SQL as text, not bound as a parameter, so it
			' must pass CheckOrderBy first.
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] ORDER BY " + CheckOrderBy(strOrderBy)
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					' Naming the source table puts the rows in the DataSet's "xFormMenu" table
					' rather than a default "Table". Fill opens a closed connection and closes it
					' again, and leaves an open one open, so both open and unopened connections
					' work.
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			' ThreadAbortException is caught first and rethrown unchanged, so the general handler
			' below does not wrap it. Swapping the two Catch blocks would let it be wrapped.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException, and its message is appended to the
			' prefix.
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSetSort(strOrderBy, scConnection)

	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				' The name needs a leading "@" because it is used twice: trimmed, it is the column
				' name, and whole, it is the placeholder. This throw sits inside the Try, so
				' callers see it wrapped in the ApplicationException below.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' Trim removes every leading and trailing "@", and what remains must be a column
				' of xFormMenu or the server rejects the query. For example, "@FormMenuName" gives
				' "[FormMenuName] = @FormMenuName".
				strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			' With no parameters, no WHERE is added and every row is returned. The parameters
			' @FormMenuName and @FormMenuIsActive give "WHERE [FormMenuName] = @FormMenuName AND
			' [FormMenuIsActive] = @FormMenuIsActive".
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				' The placeholders in the text bind only because these same parameter objects are
				' attached. A parameter already held by another command's collection makes
				' AddRange throw.
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSet(scConnection, aspParams)

	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			' ORDER BY is appended after the optional WHERE, as SQL requires that order.
			strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSetSort(strOrderBy, scConnection, aspParams)

	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' Only String values use LIKE, so the caller supplies any wildcards; for example,
				' "Inv%" matches values that start with "Inv". Values of any other type, including
				' Nothing and DBNull, keep "=".
				If TypeOf spParam.Value Is String Then
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSetLike(scConnection, aspParams)

	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' String values use LIKE and all others use "=", under the same rules as
				' GetDataSetLike. The ORDER BY is checked and appended after the WHERE.
				If TypeOf spParam.Value Is String Then
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSetLikeSort(strOrderBy, scConnection, aspParams)

	''' <summary>
	''' Returns the ORDER BY text if it only lists columns of the xFormMenu table, each optionally followed by ASC or DESC.
	''' </summary>
	''' <param name="strOrderBy">The ORDER BY text to check.</param>
	''' <returns>The unchanged ORDER BY text.</returns>
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' Nothing is rejected here, but callers run this inside their own Try, so the error
		' reaches them wrapped in their ApplicationException.
		If strOrderBy Is Nothing Then Throw New ApplicationException("Invalid sort order.")
		' Each comma-separated part is checked on its own, so an empty string, a trailing comma or
		' ",," gives an empty part, which throws. For example, "FormMenuOrder,
		' [FormMenuChildOrder] DESC" gives two parts, and both pass.
		For Each strPart As String In strOrderBy.Split(","c)
			' Splitting on spaces and tabs with empty entries removed lets runs of white space sit
			' between a column and its direction.
			Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			Dim blnValid As Boolean = False
			' A part is accepted only if it is a single word, or a column followed by ASC or DESC
			' in any case. Three words, such as "FormMenuID DESC ASC", fail.
			If astrWords.Length = 1 OrElse (astrWords.Length = 2 AndAlso (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then
				Dim strColumn As String = astrWords(0)
				' One pair of brackets is stripped before matching, so "[PrivilegeID]" passes.
				' "[]" is left as it is, matches no column and throws.
				If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length > 2 Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
				For Each strName As String In astrSortColumns
					' The comparison is ordinal and case-insensitive, so "formmenuorder" passes
					' and is sent to the server with its own casing.
					If String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase) Then blnValid = True
				Next
			End If
			If Not blnValid Then Throw New ApplicationException("Invalid sort order: " + strOrderBy)
		Next
		' The text is returned as given, not rebuilt from the column list, so the SQL gets exactly
		' what passed the checks above.
		Return strOrderBy
	End Function  ' CheckOrderBy

#End Region		' FillDataSet Methods

#Region " SELECT Methods "

	''' <summary>
	''' Accepts an open SQL connection (does not Dispose of the connection object), fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An open SQL connection</param>
	''' <param name="guidFormMenuID">Record identifier</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDsxFormMenu
		Try
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				' A Guid value makes AddWithValue send a uniqueidentifier parameter, so the ID
				' never appears in the SQL text.
				cmdSelect.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSet(scConnection, guidFormMenuID)
	''' <summary>
	''' Accepts an open SQL connection (does not Dispose of the connection object), fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An open SQL connection</param>
	''' <param name="guidFormMenuID">Record identifier</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDsxFormMenu
		Try
			' The order text is checked even though the filter is a single ID, so an invalid order
			' throws whether or not the row exists.
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID ORDER BY " + CheckOrderBy(strOrderBy)
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataSet: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetDataSetSort(strOrderBy, scConnection, guidFormMenuID)

#End Region		' SELECT Methods

#Region " GetRecord Methods "

	''' <summary>
	''' Accepts an open SQL connection (does not Dispose of the connection object), fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An open SQL connection</param>
	''' <param name="guidFormMenuID">Record identifier</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidFormMenuID As Guid) As clsDsxFormMenu
		Try
			' The query does not limit the result to one row. Every row whose FormMenuID matches
			' is returned in the DataSet.
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu] WHERE [FormMenuID] = @FormMenuID"
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddWithValue("@FormMenuID", guidFormMenuID)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetRecord(scConnection, guidFormMenuID)
	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' The same rules apply as in GetDataSet: each name starts with "@" and, without
				' it, names a column. Every matching row is returned, not only the first.
				strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetRecord(scConnection, aspParams)

	''' <summary>
	''' Accepts an unopened, populated SQL connection and list of query parameters, fills a DataSet with the contents 
	''' of a SELECT query on the xFormMenu table, returns the DataSet. 
	''' </summary>
	''' <param name="scConnection">An unopened, populated SQL connection object</param>
	''' <param name="aspParams">One or more parameters (field/value pairs) to use in the WHERE statement (ANDed together)</param>
	''' <returns>A DataSet filled with the results.</returns>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsxFormMenu
		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				' Strings are matched with LIKE, so the caller supplies any wildcards, and other
				' values use "=".
				If TypeOf spParam.Value Is String Then
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
				Else
					strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
				End If
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			Using cmdSelect As New SqlCommand(strSQL, scConnection)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Dim dsDataSet As New clsDsxFormMenu()
					daTable.Fill(dsDataSet, "xFormMenu")
					Return dsDataSet
				End Using
			End Using
		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetRecord: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)
		End Try
	End Function  ' GetRecordLike(scConnection, aspParams)

#End Region		' GetRecord Methods

#Region " DataRow Methods "

    ''' <summary>
    ''' GetDataRow loads a clsDrxFormMenu object with data from the first
    ''' row returned by the SELECT query on the xFormMenu table.
    ''' </summary>
    ''' <overloads>
    ''' <para>
    ''' GetDataRow() has two overloads:
    '''     GetDataRow(connection, transaction)
    '''     GetDataRow(connection, transaction, param1 [, param2....])
    ''' </para></overloads>
    ''' <param name="scConnection">An open SQL connection.</param>
    ''' <param name="stTransaction">The transaction to run the query in.</param>
    ''' <returns>A populated clsDrxFormMenu object, or Nothing if no records are found.</returns>
    ''' <remarks>
    ''' GetDataRow() is the appropriate method to use when you are retrieving only
    ''' single records. For example, when loading the details of a product the user
    ''' has selected from a list, or when checking to see if a single record exists
    ''' in the database. 
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbxFormMenu.clsDrxFormMenu
		Dim drxFormMenu As clsDbxFormMenu.clsDrxFormMenu = Nothing

		Try
			' There is no WHERE and no ORDER BY, so the whole table is read and whichever row the
			' server sends first is kept.
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			' The command is given the transaction because SqlClient will not run a command on a
			' connection with a pending local transaction unless the command is enlisted in it.
			' Nothing is accepted when no transaction is pending.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDbxFormMenu.clsDtxFormMenu()
						daTable.Fill(dtTable)
						' With zero rows, drxFormMenu stays Nothing, which is what callers test to
						' see whether a record exists. With several rows, the rest are dropped,
						' and because the query has no ORDER BY, the server decides which row
						' comes first.
						If dtTable.Rows.Count > 0 Then drxFormMenu = CType(dtTable.Rows(0), clsDbxFormMenu.clsDrxFormMenu)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)

		End Try

		' This line is reached only when no exception was thrown, and the value is either the
		' first row or Nothing.
		Return drxFormMenu
    End Function  ' GetDataRow

    ''' <summary>
    ''' GetDataRow loads a clsDrxFormMenu object with data from the first
    ''' row returned by the SELECT query on the xFormMenu table.
    ''' </summary>
    ''' <param name="scConnection">An open SQL connection.</param>
    ''' <param name="stTransaction">The transaction to run the query in.</param>
    ''' <param name="aspParams">Parameter list.</param>
    ''' <returns>A populated clsDrxFormMenu object, or Nothing if no records are found.</returns>
    ''' <remarks>
    ''' GetDataRow() is the appropriate method to use when you are retrieving only
    ''' single records. For example, when loading the details of a product the user
    ''' has selected from a list, or when checking to see if a single record exists
    ''' in the database. 
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbxFormMenu.clsDrxFormMenu
		Dim drxFormMenu As clsDbxFormMenu.clsDrxFormMenu = Nothing

		Try
			Dim strWhereClauses As New List(Of String)()
			Dim strSQL As String = "SELECT [FormMenuID], [FormMenuName], [FormMenuParent], [FormMenuParentEnable], [FormMenuParentVisible], [FormMenuChild], [FormMenuChildEnable], [FormMenuChildVisible], [PrivilegeID], [FormMenuIsActive], [FormMenuOrder], [FormMenuChildOrder] FROM [xFormMenu]"
			For Each spParam As SqlParameter In aspParams
				' Names must start with "@" and, without it, name a column, as in GetDataSet.
				' Values always use "=", never LIKE.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
				strWhereClauses.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
			Next
			If strWhereClauses.Count > 0 Then strSQL += " WHERE " + Join(strWhereClauses.ToArray(), " AND ")
			' The transaction is passed for the same reason as in the overload above, so this
			' query can see rows written earlier in that transaction.
			Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
				cmdSelect.Parameters.AddRange(aspParams)
				Using daTable As New SqlDataAdapter(cmdSelect)
					Using dtTable As New clsDbxFormMenu.clsDtxFormMenu()
						daTable.Fill(dtTable)
						' Only the first matching row is kept, and since there is no ORDER BY, the
						' server decides which one that is when several match.
						If dtTable.Rows.Count > 0 Then drxFormMenu = CType(dtTable.Rows(0), clsDbxFormMenu.clsDrxFormMenu)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxFormMenu.GetDataRow: Error retrieving data from table ""xFormMenu"": " + ex.Message, ex)

		End Try

		Return drxFormMenu
    End Function  ' GetDataRow

#End Region		' DataRow Methods

End Class	' clsDbxFormMenu
