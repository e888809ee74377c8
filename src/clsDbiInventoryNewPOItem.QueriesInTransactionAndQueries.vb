Option Explicit On
Option Compare Binary
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiInventoryNewPOItem

#Region "Retrieve Row(s)"

	''' <summary>
	''' Retrieves the form of the rows from the database with values given as criteria parameters for columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameter</c>s to compare with or omit both this parameter and the comparison clause in the SQL statement to remove the selection criteria.</param>
	''' <returns>The data row or <c>Nothing</c> if no row was found.</returns>
	''' <remarks>If multiple rows satisfy the given criteria, only the first row is returned. No order can be defined.</remarks>
	Friend Shared Function GetDataRowLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDriInventoryNewPOItem
		
		Dim drReturn As clsDriInventoryNewPOItem = Nothing

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If

			Next
			
			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
					Using dtTable As New clsDtiInventoryNewPOItem

							sdaAdapter.Fill(dtTable)

							If dtTable.Rows.Count > 0 Then
								' Return first match only.
								drReturn = dtTable.Rows(0)
							End If

					End Using
				End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try

		Return drReturn
	End Function

	''' <summary>
	''' Retrieves the contents of the row from the database that has the identity field with the given value.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <returns>The data row or <c>Nothing</c> if there is no row with the given identity field value.</returns>
	''' <remarks>There is no defined order to the returned tables rows if more than one row is returned.</remarks>
	Friend Shared Function GetDataRow(scConnection as System.Data.SqlClient.SqlConnection, stTransaction as System.Data.SqlClient.SqlTransaction, intInventoryNewPOItemID as Int32) As clsDriInventoryNewPOItem
	
		Dim drReturn as clsDriInventoryNewPOItem = Nothing

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

					scComm.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
					Using dtTable as New clsDtiInventoryNewPOItem

						sdaAdapter.Fill(dtTable)

						If dtTable.Rows.Count > 0 Then
							' Return first match only.
							drReturn = dtTable.Rows(0)
						End If

					End Using
				End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataRow: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try

		Return drReturn
	End Function

#End Region
#Region "Retrieve Table(s)"

	''' <summary>
	''' Retrieves all rows from the database.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <remarks>There is no defined order to the returned tables rows if more than one row is returned.</remarks>
    Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtiInventoryNewPOItem

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)
					Return dtTable

				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function

	''' <summary>
	''' Retrieves all rows from the database.
	''' </summary>
	''' <param name="strOrderBy">The SQL order by clause.</param>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	Friend Shared Function GetDataTableSort(strOrderBy as string, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDtiInventoryNewPOItem

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] ORDER BY " & strOrderBy

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)
					Return dtTable

				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the rows from the database with values given as criteria parameters to the columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameters</c> to compare with or omit both this parameter and the comparison clause in the SQL statement to remove the selection criteria.</param>
	''' <remarks>There is no defined order to the returned tables rows if more than one row is returned.</remarks>
    Friend Shared Function GetDataTable(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryNewPOItem

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)

			Next
			
			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)

					Return dtTable

				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the rows from the database with values given as criteria parameters to the columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameters</c> to compare with or omit both this parameter and the comparison clause in the SQL statement to remove the selection criteria.</param>
	Friend Shared Function GetDataTableSort(strOrderBy as String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryNewPOItem

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)

			Next
			
			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If
			strSql &= " ORDER BY " & strOrderBy

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)

					Return dtTable

				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the rows from the database with values given as criteria parameters for columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameter</c>s to compare with or omit this to remove the selection criteria.</param>
	''' <remarks>There is no defined order to the returned tables rows if more than one row is returned.</remarks>
	Friend Shared Function GetDataTableLike(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryNewPOItem

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If

			Next
			
			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
					Dim dtTable As New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)

					Return dtTable

				End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the rows from the database with values given as criteria parameters for columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameter</c>s to compare with or omit this to remove the selection criteria.</param>
	Friend Shared Function GetDataTableLikeSort(strOrderBy as String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDtiInventoryNewPOItem

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				If TypeOf parameter.Value Is String Then
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] LIKE " & parameter.ParameterName)
				Else
					lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)
				End If

			Next
			
			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If
			strSql &= " ORDER BY " & strOrderBy

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
					Dim dtTable As New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)

					Return dtTable

				End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the contents of the row from the database that has the identity field with the given value.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <remarks>There is no defined order to the returned table's rows.</remarks>
	Friend Shared Function GetDataTable(scConnection as System.Data.SqlClient.SqlConnection, stTransaction as System.Data.SqlClient.SqlTransaction, intInventoryNewPOItemID as Int32) As clsDtiInventoryNewPOItem

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID"

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                scComm.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

					sdaAdapter.Fill(dtTable)
					Return dtTable

				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves the contents of the row from the database that has the identity field with the given value.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	Friend Shared Function GetDataTableSort(strOrderBy as String, scConnection as System.Data.SqlClient.SqlConnection, stTransaction as System.Data.SqlClient.SqlTransaction, intInventoryNewPOItemID as Int32) As clsDtiInventoryNewPOItem

		Try

            Dim strSql = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] WHERE [InventoryNewPOItemID] = @InventoryNewPOItemID ORDER BY " & strOrderBy

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                    scComm.Parameters.AddWithValue("@InventoryNewPOItemID", intInventoryNewPOItemID)

                    Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dtTable = New clsDtiInventoryNewPOItem

                        sdaAdapter.Fill(dtTable)
                        Return dtTable

                    End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataTable: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
#End Region
#Region "Retrieve DataSet"
	''' <summary>
	''' Retrieves a <c>clsDsiInventoryNewPOItem</c> with the contents of all rows from the database.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <remarks>The tables rows are in no particular order.</remarks>
    Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsiInventoryNewPOItem

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dstDataSet = New clsDsiInventoryNewPOItem

			        sdaAdapter.Fill(dstDataSet, "iInventoryNewPOItem")
			        Return dstDataSet


				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves a <c>clsDsiInventoryNewPOItem</c> with the contents of all rows from the database.
	''' </summary>
	''' <param name="strOrderBy">The SQL order by clause.</param>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	Friend Shared Function GetDataSetSort(strOrderBy as String, scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction) As clsDsiInventoryNewPOItem

		Try

			Dim strSql as String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem] ORDER BY " & strOrderBy

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dstDataSet = New clsDsiInventoryNewPOItem

			        sdaAdapter.Fill(dstDataSet, "iInventoryNewPOItem")
			        Return dstDataSet


				End Using
				End Using
		Catch thrd As System.Threading.ThreadAbortException
		'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function
	''' <summary>
	''' Retrieves a <c>clsDsiInventoryNewPOItem</c> with the contents of the rows from the database with values given as criteria parameters for the columns.
	''' </summary>
	''' <param name="scConnection">The <c>SqlConnection</c>.</param>
	''' <param name="stTransaction">The <c>SqlTransaction</c>. If no transaction, pass in <c>Nothing</c>.</param>
	''' <param name="aspParams">The <c>SqlParameters</c> to compare with or omit both this parameter and the comparison clause in the SQL statement to remove the selection criteria.</param>
	''' <remarks>There is no defined order to the returned table's rows.</remarks>
    Friend Shared Function GetDataSet(scConnection As System.Data.SqlClient.SqlConnection, stTransaction As System.Data.SqlClient.SqlTransaction, ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiInventoryNewPOItem

		Try
			Dim lstrWhere As New List(Of String)()
			Dim strSql As String = "SELECT [InventoryNewPOItemID], [InventoryNewPOItemDate], [InventoryNewPOItemUserName], [InventoryNewPOItemQty], [NewPONo], [NewPOItemNo] FROM [iInventoryNewPOItem]"

			For Each parameter As System.Data.SqlClient.SqlParameter In aspParams

				If Not (parameter.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & parameter.ParameterName)
				End If

				lstrWhere.Add("[" & parameter.ParameterName.Trim("@"c) & "] = " & parameter.ParameterName)

			Next

			If lstrWhere.Count > 0 Then
				strSql &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
			End If

			Using scComm As New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)

				scComm.Parameters.AddRange(aspParams)

				Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scComm)
                    Dim dstDataSet = New clsDsiInventoryNewPOItem

			        sdaAdapter.Fill(dstDataSet, "iInventoryNewPOItem")

			        Return dstDataSet

				End Using
			End Using
		Catch thrd As System.Threading.ThreadAbortException
			'	Ignore
			Throw

		Catch excError As Exception
			Throw New ApplicationException("clsDbiInventoryNewPOItem.GetDataSet: Error retrieving data from table ""iInventoryNewPOItem"": " & excError.Message, excError)

		End Try
	End Function

#End Region

End Class
