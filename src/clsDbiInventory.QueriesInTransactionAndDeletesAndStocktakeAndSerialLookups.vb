#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework

#End Region

Partial Friend NotInheritable Class clsDbiInventory

#Region " GetDataSet "

	''' <summary>
	''' GetDataSet performs a SELECT statement that returns all rows from
	''' the table. The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	'''
	''' Typeically one would not use this method for retrieving large tables.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Each parameter name doubles as a column name, so callers must name parameters after
		' iInventory columns; with no parameters every row is returned. The same SqlParameter
		' objects are attached to the command, and a parameter cannot sit in two collections at
		' once, so callers need fresh ones for another command.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Trim removes '@' at both ends, so "@LocationID" becomes "[LocationID] =
				' @LocationID". Only the name reaches the SQL text; values travel as parameters.
				strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				' All conditions must hold together; there is no way to OR them here.
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown as it is, so it is not wrapped in
			' ApplicationException like every other error below.
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetDataSet: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' GetDataSet performs a SELECT statement that returns all rows from
	''' the table. The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	'''
	''' Typeically one would not use this method for retrieving large tables.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Same filtering as GetDataSet, followed by a validated ORDER BY. Errors are reported
		' under the name GetDataSet.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			' ORDER BY cannot take a parameter, so the text is checked by IsSafeOrderBy before it
			' is appended. A null or empty sort order raises an exception instead of returning
			' unsorted rows.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
			strCommand &= " ORDER BY " & strOrderBy

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetDataSet: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' GetDataSet performs a SELECT statement that returns all rows from
	''' the table. The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	'''
	''' Typeically one would not use this method for retrieving large tables.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Like GetDataSet, but string values are compared with LIKE.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Only string values switch to LIKE. The caller supplies any wildcards, and a
				' string without % or _ acts like equality. Numbers, dates and booleans still use
				' "=".
				If TypeOf spParam.Value Is String Then
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetDataSet: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' GetDataSet performs a SELECT statement that returns all rows from
	''' the table. The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	'''
	''' Typeically one would not use this method for retrieving large tables.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Combines the LIKE filtering of GetDataSetLike with the validated ORDER BY of
		' GetDataSetSort.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
			strCommand &= " ORDER BY " & strOrderBy

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetDataSet: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Accepts only a list of column names, each optionally followed by ASC or DESC.
	''' </summary>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' Nothing is rejected here, since Regex.IsMatch would throw on it.
		If strOrderBy Is Nothing Then
			Return False
		End If
		' Accepts comma-separated column names, each optionally bracketed, with at most one
		' qualifier and an optional ASC or DESC, e.g. "iInventory.ItemID DESC, [LocationID]".
		' Functions, parentheses, quotes and comment markers fail the match, and an empty string
		' fails because at least one name is required.
		Return Regex.IsMatch(strOrderBy, _
			"^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", _
			RegexOptions.IgnoreCase)
	End Function

	''' <summary>
	''' GetDataSet performs a SELECT statement that returns a single row.
	''' The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	''' </summary>
	Friend Shared Function GetDataSet( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal lngInventoryID As Long) As clsDsiInventory
		' With no matching InventoryID the returned table is empty, not Nothing.
		Try
			' Create our SELECT CommandText
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add parameters to command, which will be passed to the statement
				cmdSelect.Parameters.AddWithValue("@InventoryID", lngInventoryID)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetDataSet: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

#End Region

#Region " GetRecord "

	''' <summary>
	''' GetRecord performs a SELECT statement that returns a single row.
	''' The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	''' </summary>
	Friend Shared Function GetRecord( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal lngInventoryID As Long) As clsDsiInventory
		' Same query as GetDataSet by ID; only the error message differs.
		Try
			' Create our SELECT CommandText
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory] WHERE [InventoryID] = @InventoryID"

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add parameters to command, which will be passed to the statement
				cmdSelect.Parameters.AddWithValue("@InventoryID", lngInventoryID)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetRecord: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' GetRecord performs a SELECT statement that returns a single row.
	''' The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Same as the filtered GetDataSet; despite the name, it returns every matching row.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If strParams.Count > 0 Then
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetRecord: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' GetRecord performs a SELECT statement that returns a single row.
	''' The clsDsiInventory class is used to populate the DataSet that is returned
	''' to the caller.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Same as GetDataSetLike; it returns every matching row.
		Try
			' Set up the CommandText with any parameter(s) passed.
			Dim strParams As New System.Collections.Generic.List(Of String)
			Dim strCommand As String = "SELECT [InventoryID], [InventoryMinStockQty], [InventoryMaxStockQty], [InventoryReorderStockQty], [InventoryPackedQty], [ItemID], [InventoryItemTrackingSelect], [InventoryInStockQty], [LocationID], [InventoryIsActive] FROM [iInventory]"
			Dim spParam As SqlParameter
			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf spParam.Value Is String Then
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If strParams.Count > 0 Then
				strCommand &= " WHERE " & Join(strParams.ToArray, " AND ")
			End If

			' Create & initialize the Command
			Using cmdSelect As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add any parameter(s)
				cmdSelect.Parameters.AddRange(aspParams)

				' Create & initialize the DataAdapter
				Using daData As New SqlDataAdapter(cmdSelect)
					' Create the DataSet
					Dim dsData As New clsDsiInventory

					' Fill the DataSet
					daData.Fill(dsData, "iInventory")

					' Return the DataSet
					Return dsData
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.GetRecord: Error retrieving " & _
				"data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Function

#End Region

#Region " Delete "

	''' <summary>
	''' Deletes a row from the "iInventory" table.
	''' </summary>
	Friend Overloads Shared Sub Delete( _
		ByVal lngInventoryID As Long)
		' Opens its own connection, so this delete commits on its own and cannot join a caller's
		' transaction. A missing ID deletes nothing and raises no error.
		Try
			' Create the DELETE SQL Statement
			Dim strCommand As String = _
				"DELETE FROM [iInventory]" & _
				" WHERE [InventoryID] = @InventoryID"

			' Create & initialize the Connection
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				' Open the Connection
				scConnection.Open()

				' Create & initialize the Command
				Using cmdCommand As New SqlCommand(strCommand, scConnection)
					' Add parameters to command, which will be passed to the statement
					cmdCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

					' Execute the command
					cmdCommand.ExecuteNonQuery()
				End Using
				' Close the connection
				scConnection.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.Delete: Error deleting data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Deletes a row from the "iInventory" table.
	''' </summary>
	Friend Overloads Shared Sub Delete( _
		ByVal scConnection As SqlConnection, _
		ByVal lngInventoryID As Long)
		' The connection must already be open. No transaction is set, so this cannot run on a
		' connection with a pending local transaction; the overload that takes one covers that
		' case.
		Try
			' Create the DELETE SQL Statement
			Dim strCommand As String = _
				"DELETE FROM [iInventory]" & _
				" WHERE [InventoryID] = @InventoryID"

			' Create & initialize the Command
			Using cmdCommand As New SqlCommand(strCommand, scConnection)
				' Add parameters to command, which will be passed to the statement
				cmdCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

				' Execute the command
				cmdCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.Delete: Error deleting data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Sub

	''' <summary>
	''' Deletes a row from the "iInventory" table.
	''' </summary>
	Friend Overloads Shared Sub Delete( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal lngInventoryID As Long)
		' The transaction must belong to scConnection, and the delete commits or rolls back with
		' it.
		Try
			' Create the DELETE SQL Statement
			Dim strCommand As String = _
				"DELETE FROM [iInventory]" & _
				" WHERE [InventoryID] = @InventoryID"

			' Create & initialize the Command
			Using cmdCommand As New SqlCommand(strCommand, scConnection, stTransaction)
				' Add parameters to command, which will be passed to the statement
				cmdCommand.Parameters.AddWithValue("@InventoryID", lngInventoryID)

				' Execute the command
				cmdCommand.ExecuteNonQuery()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Pass the exeption to our boss
			Throw New ApplicationException( _
				"clsDbiInventory.Delete: Error deleting data from table ""iInventory"": " & _
				ex.Message, ex)
		End Try
	End Sub

#End Region

	''' <summary>
	''' Returns the InventoryID for a scan at a location, among active inventory only. The scan can
	''' match either the item number or a tracking serial number. Returns 0 when nothing matches.
	''' </summary>
	Friend Overloads Shared Function StocktakeScan( _
		ByVal scConnection As SqlConnection, _
		ByVal lngLocationID As Long, _
		ByVal strItemNo As String) As Long
		Dim objCommand As SqlCommand
		Dim objDataReader As SqlDataReader

		' AND binds tighter than OR, so each OR branch repeats the location and active filters;
		' any regrouping must keep them on both sides. The inner join to tracking means an
		' inventory row with no tracking rows never matches, even by item number.
		objCommand = New SqlClient.SqlCommand( _
			"SELECT iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, " & _
			"iItem.ItemDescription, iInventoryItemTracking.SerialNumber, " & _
			"iInventory.InventoryItemTrackingSelect, iInventory.InventoryInStockQty, " & _
			"iInventoryItemTracking.Quantity, iInventoryItemTracking.InventoryItemTrackingID " & _
			"FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
			"INNER JOIN iInventoryItemTracking ON iInventory.InventoryID = iInventoryItemTracking.InventoryID " & _
			"WHERE (iInventory.LocationID = @LocationID) AND (iInventory.InventoryIsActive = @InventoryIsActive) " & _
			"AND (iItem.ItemNo = @ItemNo) OR (iInventory.LocationID = @LocationID) AND (iInventory.InventoryIsActive = @InventoryIsActive) " & _
			"AND (iInventoryItemTracking.SerialNumber = @ItemNo) " & _
			"ORDER BY iItem.ItemNo, iInventoryItemTracking.SerialNumber", _
			scConnection)
		With objCommand
			With .Parameters
				.AddWithValue("@LocationID", lngLocationID).Value = lngLocationID
				.AddWithValue("@InventoryIsActive", True).Value = True
				.AddWithValue("@ItemNo", strItemNo).Value = strItemNo
			End With
		End With
		' The connection must already be open; this method neither opens nor closes it.
		objDataReader = objCommand.ExecuteReader
		' Each row overwrites the result, so with several matches the InventoryID of the last row
		' in ItemNo, SerialNumber order wins.
		While objDataReader.Read
			StocktakeScan = CLng(objDataReader(0))
		End While
		objDataReader.Close()
	End Function

	''' <summary>
	''' Lists every tracking row with a positive quantity for active inventory at a location, one
	''' row per tracking record, joined to its item. Opens and closes its own connection.
	''' </summary>
	Friend Overloads Shared Function Stocktake(ByVal lngLocationID As Long) As DataSet
		Dim objDataSet As New DataSet
		Dim objCommand As SqlCommand
		Dim objDataAdapter As SqlDataAdapter

		Using objConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
			objCommand = New SqlClient.SqlCommand( _
				"SELECT iInventory.InventoryID, iInventory.ItemID, iItem.ItemNo, " & _
				"iItem.ItemDescription, iInventoryItemTracking.SerialNumber, " & _
				"iInventory.InventoryItemTrackingSelect, iInventory.InventoryInStockQty, " & _
				"iInventoryItemTracking.Quantity, iInventoryItemTracking.InventoryItemTrackingID " & _
				"FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
				"INNER JOIN iInventoryItemTracking ON iInventory.InventoryID = iInventoryItemTracking.InventoryID " & _
				"WHERE (iInventory.LocationID = @LocationID) AND (iInventory.InventoryIsActive = @InventoryIsActive) " & _
				"AND (iInventoryItemTracking.Quantity > 0) ORDER BY iItem.ItemNo, iInventoryItemTracking.SerialNumber", _
				objConnection)
			objConnection.Open()
			With objCommand
				With .Parameters
					.AddWithValue("@LocationID", lngLocationID).Value = lngLocationID
					.AddWithValue("@InventoryIsActive", True).Value = True
				End With
			End With
			objDataAdapter = New SqlClient.SqlDataAdapter(objCommand)
			' The result table is named "iInventoryItemTracking" although it holds joined columns;
			' callers read it by that name.
			objDataAdapter.Fill(objDataSet, "iInventoryItemTracking")
			objConnection.Close()
		End Using
		Return objDataSet
	End Function

	''' <summary>
	''' Sums the lengths encoded in the serial numbers of tracking rows with a positive quantity.
	''' Returns 0 when there are none.
	''' </summary>
	Friend Overloads Shared Function GetTotalLength(ByVal lngInventoryID As Long) As Decimal
		Dim objDataSet As New DataSet
		Dim strItemNo As String
		Dim objCommand As SqlCommand
		Dim objDataAdapter As SqlDataAdapter
		GetTotalLength = 0

		Using objConnection As New SqlConnection(ApplicationVariables.gConnectionString)
			objCommand = New SqlCommand( _
				"SELECT SerialNumber, Quantity FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID) AND (Quantity > 0)", _
				objConnection)
			objConnection.Open()
			With objCommand
				With .Parameters
					.AddWithValue("@InventoryID", lngInventoryID).Value = lngInventoryID
				End With
			End With
			objDataAdapter = New SqlDataAdapter(objCommand)
			objDataAdapter.Fill(objDataSet, "iInventoryItemTracking")
			objConnection.Close()
		End Using

		For lngRecord As Integer = 0 To objDataSet.Tables(0).Rows.Count - 1
			strItemNo = CStr(objDataSet.Tables(0).Rows(lngRecord).Item("SerialNumber"))
			' Mid is 1-based, so this keeps everything from the 13th character on and drops the
			' first 12. A serial of 12 or fewer characters gives an empty string, which fails
			' IsNumeric and is skipped.
			strItemNo = Mid(strItemNo, 13)
			' Serials whose tail is not numeric add nothing and raise no error.
			If IsNumeric(strItemNo) Then
				' The tail is divided by 10000, so a tail of "25000" adds 2.5. Each row adds its
				' length once; Quantity only decides whether the row is read.
				GetTotalLength += (CDec(strItemNo) / 10000)
			End If
		Next
	End Function

	''' <summary>
	''' Returns True when the serial number may be received against the lot. That holds when the
	''' serial is not in tracking at all, or when it already exists under this same LotID. A serial
	''' known only under other lots returns False.
	''' </summary>
	Friend Overloads Shared Function CheckReceiveItem(ByVal strSerialNumber As String, ByVal lngLotID As Long) As Boolean
		Dim objCommand As SqlCommand
		Dim objDataReader As SqlDataReader
		CheckReceiveItem = False

		Using objConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
			objCommand = New SqlClient.SqlCommand( _
				"SELECT InventoryItemTrackingID FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber)", objConnection)
			objConnection.Open()
			With objCommand
				With .Parameters
					.AddWithValue("@SerialNumber", strSerialNumber).Value = strSerialNumber
				End With
			End With
			objDataReader = objCommand.ExecuteReader
			While objDataReader.Read
				CheckReceiveItem = True
			End While
			objDataReader.Close()
			objConnection.Close()
		End Using

		' The first query only shows whether the serial exists. The flag is reset so that, for a
		' known serial, the second query alone decides the result.
		If CheckReceiveItem Then
			CheckReceiveItem = False
			Using objConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				objCommand = New SqlClient.SqlCommand( _
					"SELECT InventoryItemTrackingID FROM iInventoryItemTracking WHERE (SerialNumber = @SerialNumber) AND (LotID = @LotID)", objConnection)
				objConnection.Open()
				With objCommand
					With .Parameters
						.AddWithValue("@SerialNumber", strSerialNumber).Value = strSerialNumber
						.AddWithValue("@LotID", lngLotID).Value = lngLotID
					End With
				End With
				objDataReader = objCommand.ExecuteReader
				While objDataReader.Read
					CheckReceiveItem = True
				End While
				objDataReader.Close()
				objConnection.Close()
			End Using
		Else
			' An unknown serial is accepted.
			CheckReceiveItem = True
		End If
	End Function

End Class
