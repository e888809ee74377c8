Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiTempPick


#Region " Data Retrieval "


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of all Temppick records, sorted by the given ORDER BY 
    '''   condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <returns>A data table of all Temppick records.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection) _
    		As clsDtiTempPick

    	Try
    		Dim strSQL As String
    		' There is no WHERE clause, so every iTempPick record is loaded before it is sorted.
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick] " & _
    				"ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				' Fill opens a closed connection and closes it again afterwards; a connection
    				' that was already open stays open. scConnection belongs to the caller and is
    				' not disposed here.
    				daSelect.Fill(dtTempPick)
    				' Returning inside the Using blocks disposes the adapter and command before
    				' the caller gets the table. The filled rows do not depend on either object.
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		' A thread abort is rethrown unchanged so it is not hidden inside the
    		' ApplicationException wrapper below.
    		Throw
    	Catch exc As Exception
    		' All other failures, including an invalid sort string, are wrapped with the table
    		' name. The original exception is kept as InnerException.
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of all Temppick records matching the given criteria, using 
    '''   the given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data table of all Temppick records matching the given criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) _
    		As clsDtiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			' The name serves twice: with the "@" it is the placeholder, and without it it is
    			' the column. So "@TempPickQty" yields "[TempPickQty] = @TempPickQty". A name that
    			' is not a column of iTempPick passes this check and fails only when the query
    			' runs.
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' Trim strips "@" from both ends, so any leading or trailing "@" characters are
    			' left out of the bracketed column name.
    			aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    					" = " & spParam.ParameterName)
    		Next
    		' With no parameters the WHERE clause is omitted and every record is returned. Several
    		' parameters are combined with AND only.
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' AddRange attaches the caller's SqlParameter objects to this command. A
    			' SqlParameter can belong to only one collection, so the same instances should not
    			' be passed to a later call.
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of all Temppick records matching the given criteria, sorted 
    '''   by the given ORDER BY condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data table of all Temppick records matching the given criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) _
    		As clsDtiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' The column comes from the parameter name, as in the unsorted overload, so
    			' "@InventoryItemTrackingID" filters on [InventoryItemTrackingID].
    			aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    					" = " & spParam.ParameterName)
    		Next
    		' With no parameters this returns every record, still sorted by strOrderBy.
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		' ORDER BY is appended after WHERE, as SQL requires. An invalid sort string throws
    		' inside this Try, so it reaches the caller wrapped in the ApplicationException below.
    		strSQL = strSQL & " ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of all Temppick records matching the given LIKE criteria, 
    '''   using the given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data table of all Temppick records matching the given LIKE criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) _
    		As clsDtiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' Only String values are compared with LIKE. No wildcard is added here, so the
    			' caller must include "%" or "_" for a pattern match. Numbers, dates and DBNull
    			' values use "=".
    			If TypeOf spParam.Value Is String Then
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" LIKE " & spParam.ParameterName)
    			Else
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" = " & spParam.ParameterName)
    			End If
    		Next
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		' The wrapper keeps the original exception as InnerException, whether it comes from a
    		' bad sort, a bad parameter name or the database.
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of all Temppick records matching the given LIKE criteria, 
    '''   sorted by the given ORDER BY condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data table of all Temppick records matching the given LIKE criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) _
    		As clsDtiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' String values get LIKE with caller-supplied wildcards; all other values get "=".
    			If TypeOf spParam.Value Is String Then
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" LIKE " & spParam.ParameterName)
    			Else
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" = " & spParam.ParameterName)
    			End If
    		Next
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		' The sort string is checked against the column list before the command is created, so
    		' a bad sort never reaches the database.
    		strSQL = strSQL & " ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' These SqlParameter instances now belong to this command's collection and should
    			' not be reused in another call.
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of the Temppick record with the given ID, using the 
    '''   given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="lngTempPickID">
    '''   The ID of the record to retrieve.
    ''' </param>
    ''' <returns>A data table of the Temppick record.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
    		ByVal lngTempPickID As Long) _
    		As clsDtiTempPick

    	Try
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick] " & _
    				"WHERE [TempPickID] = @TempPickID"
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
    			cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data table of the Temppick record with the given ID, sorted by the 
    '''   given ORDER BY condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="lngTempPickID">
    '''   The ID of the record to retrieve.
    ''' </param>
    ''' <returns>A data table of the Temppick record.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection, ByVal lngTempPickID As Long) _
    		As clsDtiTempPick

    	Try
    		Dim strSQL As String
    		' The ID is passed as a parameter, while the ORDER BY text still comes from the
    		' whitelist in FormatTempPickOrderBy.
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick] " & _
    				"WHERE [TempPickID] = @TempPickID " & _
    				"ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' The Long argument is sent as bigint, as in the unsorted overload.
    			cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dtTempPick As New clsDtiTempPick()
    				daSelect.Fill(dtTempPick)
    				Return dtTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataTable: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records, using the given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <returns>A data set of all Temppick records.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiTempPick

    	Try
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				' The table name must match the typed data set's table. Otherwise Fill adds a
    				' separate table and the typed one stays empty.
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records, sorted by the given ORDER BY condition, 
    '''   using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <returns>A data set of all Temppick records.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection) As clsDsiTempPick

    	Try
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick] " & _
    				"ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				' The rows go into the typed "iTempPick" table, as in GetDataSet.
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records matching the given criteria, using 
    '''   the given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data set of all Temppick records matching the given criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		' The name after "@" must be a column of iTempPick; the "@" check alone does not
    		' guarantee that.
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    					" = " & spParam.ParameterName)
    		Next
    		' An empty parameter list omits WHERE and loads every record into the data set.
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' The caller's parameters are attached here and should not be passed to another
    			' call.
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records matching the given criteria, sorted 
    '''   by the given ORDER BY condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data set of all Temppick records matching the given criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    					" = " & spParam.ParameterName)
    		Next
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		strSQL = strSQL & " ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				' Fill targets the typed "iTempPick" table. Rows come back in the order set by
    				' strOrderBy.
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records matching the given LIKE criteria, 
    '''   using the given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data set of all Temppick records matching the given LIKE criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' Only String values use LIKE, and only with the caller's own wildcards. Other
    			' values compare with "=".
    			If TypeOf spParam.Value Is String Then
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" LIKE " & spParam.ParameterName)
    			Else
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" = " & spParam.ParameterName)
    			End If
    		Next
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' The caller's parameters are attached here and should not be reused.
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of all Temppick records matching the given LIKE criteria, 
    '''   sorted by the given ORDER BY condition, using the given database connection.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="aspParams">The search criteria to use.</param>
    ''' <returns>
    '''   A data set of all Temppick records matching the given LIKE criteria.
    ''' </returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
    		ByVal scConnection As SqlConnection, _
    		ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempPick

    	Try
    		Dim aConditions As New List(Of String)
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick]"
    		For Each spParam As SqlParameter In aspParams
    			If Not spParam.ParameterName.StartsWith("@") Then
    				Throw New ApplicationException("Parameter name missing leading '@'" & _
    						". Parameter: " & spParam.ParameterName)
    			End If
    			' A String value with no wildcard matches only that exact text.
    			If TypeOf spParam.Value Is String Then
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" LIKE " & spParam.ParameterName)
    			Else
    				aConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "]" & _
    						" = " & spParam.ParameterName)
    			End If
    		Next
    		If aConditions.Count > 0 Then
    			strSQL = strSQL & " WHERE " & Join(aConditions.ToArray(), " AND ")
    		End If
    		' WHERE must already be complete before ORDER BY is appended.
    		strSQL = strSQL & " ORDER BY " & FormatTempPickOrderBy(strOrderBy)
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			cmdSelect.Parameters.AddRange(aspParams)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Gets a data set of the Temppick record with the given ID, using the 
    '''   given database connection.
    ''' </summary>
    ''' <param name="scConnection">
    '''   The database connection to use to retrieve the information.
    ''' </param>
    ''' <param name="lngTempPickID">
    '''   The ID of the record to retrieve.
    ''' </param>
    ''' <returns>A data set of the Temppick record.</returns>
    ''' --------------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
    		ByVal lngTempPickID As Long) As clsDsiTempPick

    	Try
    		Dim strSQL As String
    		strSQL = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], " & _
    				"[TempBackOrderQty] " & _
    				"FROM [iTempPick] " & _
    				"WHERE [TempPickID] = @TempPickID"
    		Using cmdSelect As New SqlCommand(strSQL, scConnection)
    			' The Long argument is sent as bigint; with no match the "iTempPick" table is left
    			' empty.
    			cmdSelect.Parameters.AddWithValue("@TempPickID", lngTempPickID)
    			Using daSelect As New SqlDataAdapter(cmdSelect)
    				Dim dsTempPick As New clsDsiTempPick
    				daSelect.Fill(dsTempPick, "iTempPick")
    				Return dsTempPick
    			End Using
    		End Using
    	Catch exc As ThreadAbortException
    		Throw
    	Catch exc As Exception
    		Throw New ApplicationException( _
    				"clsDbiTempPick.GetDataSet: Error retrieving data from table " & _
    				"""iTempPick"": " & exc.Message, exc)
    	End Try

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''   Builds the ORDER BY condition from the given columns of table "iTempPick", 
    '''   each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY condition to sort by.</param>
    ''' <returns>The ORDER BY condition.</returns>
    ''' --------------------------------------------------------------------------------
    Private Shared Function FormatTempPickOrderBy(ByVal strOrderBy As String) As String

    	' Only these four names can reach the SQL text, because strOrderBy is spliced into the
    	' query rather than passed as a parameter. A column added to iTempPick must be listed here
    	' before callers can sort by it.
    	Dim astrColumns() As String = {"TempPickID", "InventoryItemTrackingID", _
    			"TempPickQty", "TempBackOrderQty"}
    	Dim aTerms As New List(Of String)
    	' Null becomes a single empty term, which has no parts and is rejected below, so every
    	' sort method needs at least one column. A trailing comma, as in "TempPickID,", also
    	' yields an empty term and throws.
    	For Each strTerm As String In If(strOrderBy, "").Split(","c)
    		' Splitting on any whitespace lets extra spaces, tabs or a line break separate the
    		' name from its direction. A third word after the direction is rejected.
    		Dim astrParts() As String = strTerm.Trim().Split( _
    				New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
    				StringSplitOptions.RemoveEmptyEntries)
    		If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
    			Throw New ApplicationException("Invalid ORDER BY condition: " & strOrderBy)
    		End If
    		' Brackets are removed before the prefix check, so "[iTempPick].[TempPickID]",
    		' "iTempPick.TempPickID" and "tempPickID" all resolve to the same column.
    		Dim strColumn As String = astrParts(0).Replace("[", "").Replace("]", "")
    		If strColumn.StartsWith("iTempPick.", StringComparison.OrdinalIgnoreCase) Then
    			strColumn = strColumn.Substring("iTempPick.".Length)
    		End If
    		Dim strMatch As String = Nothing
    		For Each strKnown As String In astrColumns
    			If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
    				' The listed spelling is used instead of the caller's text, so the output
    				' contains only whitelisted names whatever case was passed in.
    				strMatch = strKnown
    				Exit For
    			End If
    		Next
    		If strMatch Is Nothing Then
    			Throw New ApplicationException("Invalid ORDER BY condition: " & strOrderBy)
    		End If
    		Dim strTermSql As String = "[" & strMatch & "]"
    		If astrParts.Length = 2 Then
    			' For example, "tempPickQty desc, [iTempPick].[TempPickID]" becomes "[TempPickQty]
    			' DESC, [TempPickID]". Any direction other than ASC or DESC, in any case, throws.
    			Dim strDirection As String = astrParts(1).ToUpperInvariant()
    			If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
    				Throw New ApplicationException("Invalid ORDER BY condition: " & strOrderBy)
    			End If
    			strTermSql = strTermSql & " " & strDirection
    		End If
    		aTerms.Add(strTermSql)
    	Next
    	Return Join(aTerms.ToArray(), ", ")

    End Function


#End Region


End Class
