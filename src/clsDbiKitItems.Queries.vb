Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiKitItems
#Region " GetDataRow methods "
	''' <summary>
	''' This method is used retrieve a data from the iKitItems table, based on the primary keys provided.
	''' </summary>
	''' <returns>A clsDriKitItems object filled with data.</returns>
	Friend Shared Function GetDataRow(ByVal lngKitItemID As Int64) As clsDriKitItems
		' Stays Nothing unless a row is found.
		Dim driKitItems As clsDriKitItems = Nothing

		'----- wrap the data retrieval in a Try statement
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					' AddWithValue infers the SQL type from the Int64 argument, so the key is sent
					' as bigint.
					sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						Using dtiKitItems As New clsDtiKitItems
							sqlDa.Fill(dtiKitItems)
							' No matching row leaves driKitItems as Nothing, so callers must test
							' the result. Only the first row is taken if more come back.
							If (dtiKitItems.Rows.Count > 0) Then
								' The cast relies on clsDtiKitItems filling itself with
								' clsDriKitItems rows.
								driKitItems = CType(dtiKitItems.Rows(0), clsDriKitItems)
							End If
						End Using
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			' Rethrown unchanged so that a thread abort is not turned into an ApplicationException
			' by the general Catch below.
			Throw
		Catch ex As Exception
			' Every other failure, including connection and CheckOrderBy errors, reaches the
			' caller as an ApplicationException. The original exception is kept as InnerException.
			Throw New System.ApplicationException("clsDbiKitItems.GetDataRow: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return driKitItems
	End Function
#End Region

#Region " GetDataTable methods "
	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table(iKitItems).
	''' </summary>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTable() As clsDtiKitItems
		' Assigned just before Fill. Any failure throws, so the Return below never sees an
		' unassigned table.
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' Fill maps result columns to table columns by name, so this column list must match
			' the columns of clsDtiKitItems.
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table, with sorting, based on the parameter values supplied(iKitItems).
	''' </summary>
	''' <param name="strOrderBy">The order by clause to be used. (e.g. "Column1 ASC, Column2 DESC")</param>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' The same check is used by every sorted method, so a clause that fails here fails in
			' all of them.
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table based on the parameter values supplied(iKitItems).
	''' </summary>
	''' <param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' A caller may pass Nothing explicitly. An empty array keeps the loop and AddRange
			' working, and gives an unfiltered query.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				' This check runs before any SQL is built, so a badly named parameter fails the
				' whole call instead of producing a broken WHERE clause. A Nothing entry in the
				' array fails here too, and the Catch below wraps it.
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' The column name comes from the parameter name with the '@' stripped, so "@KitID"
				' becomes "[KitID] = @KitID". Every parameter name must therefore be a column of
				' iKitItems, or the query fails on the server.
				listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next

			' Conditions are joined with AND, so every parameter must match. With no parameters
			' there is no WHERE, and the whole table is returned.
			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					' The parameters are added as given, so their values and types go to the
					' server unchanged. Only their names were used in the text above.
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table based on the parameter values supplied, with sorting(iKitItems).
	''' </summary>
	''' <param name="strOrderBy">The order by clause to be used. (e.g. "Column1 ASC, Column2 DESC")</param><param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' A Nothing array gives a sorted query with no WHERE clause.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next

			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")
			' ORDER BY must follow the WHERE clause, so it is appended last.
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table based on the parameter values supplied. LIKE condition is used instead of = condition when applied to string values(iKitItems).
	''' </summary>
	''' <param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' A Nothing array is treated as no filter, the same as in GetDataTable.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' Only String values get LIKE. The caller puts % or _ in the value. A value
				' without them matches much as = would. Numbers and DBNull still use =, and "=
				' NULL" matches no row while ANSI_NULLS is on.
				If (TypeOf sp.Value Is String) Then
					listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
				Else
					listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
				End If
			Next

			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table based on the parameter values supplied. LIKE condition is used instead of = condition when applied to string values, with sorting(iKitItems).
	''' </summary>
	''' <param name="strOrderBy">The order by clause to be used. (e.g. "Column1 ASC, Column2 DESC")</param><param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' A Nothing array gives an unfiltered but still sorted query.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				' Same rule as GetDataTableLike: String values use LIKE and all other values use
				' =.
				If (TypeOf sp.Value Is String) Then
					listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
				Else
					listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
				End If
			Next

			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function
#End Region

#Region " GetDataTableBy methods "
	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table(iKitItems).
	''' </summary>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTable(ByVal lngKitItemID As Int64) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						' The result is an empty table, not Nothing, when no row has this
						' KitItemID.
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDtiKitItems object full of data from the table, with sorting(iKitItems).
	''' </summary>
	''' <returns>clsDtiKitItems</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngKitItemID As Int64) As clsDtiKitItems
		Dim dtiKitItems As clsDtiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' The key is still parameterized. Only the validated order by text is concatenated.
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] WHERE [KitItemID] = @KitItemID ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddWithValue("@KitItemID", lngKitItemID)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dtiKitItems = New clsDtiKitItems
						sqlDa.Fill(dtiKitItems)
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataTable: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dtiKitItems
	End Function
#End Region

#Region " GetDataSet methods "
	''' <summary>
	''' This method is used return a clsDsiKitItems object full of data from the table(iKitItems).
	''' </summary>
	''' <returns>clsDsiKitItems</returns>
	Friend Shared Function GetDataSet() As clsDsiKitItems
		Dim dsiKitItems As clsDsiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					Using sqlDa As New SqlDataAdapter(sqlComm)
						dsiKitItems = New clsDsiKitItems
						' Rows go into the data set's table named "iKitItems". With a different
						' name here, Fill would put them in a different table.
						sqlDa.Fill(dsiKitItems, "iKitItems")
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dsiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDsiKitItems object full of data from the table, with sorting(iKitItems).
	''' </summary>
	''' <returns>clsDsiKitItems</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiKitItems
		Dim dsiKitItems As clsDsiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems] ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					Using sqlDa As New SqlDataAdapter(sqlComm)
						dsiKitItems = New clsDsiKitItems
						sqlDa.Fill(dsiKitItems, "iKitItems")
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dsiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDsiKitItems object full of data from the table based on the parameter values supplied(iKitItems).
	''' </summary>
	''' <param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDsiKitItems</returns>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiKitItems
		Dim dsiKitItems As clsDsiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' Same filter building as GetDataTable, so parameter names must again be "@" plus a
			' column name.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next

			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dsiKitItems = New clsDsiKitItems
						sqlDa.Fill(dsiKitItems, "iKitItems")
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dsiKitItems
	End Function

	''' <summary>
	''' This method is used return a clsDsiKitItems object full of data from the table based on the parameter values supplied, with sorting(iKitItems).
	''' </summary>
	''' <param name="strOrderBy">The order by clause to be used. (e.g. "Column1 ASC, Column2 DESC")</param><param name="aspParams">A unspecified number of SqlParameters used for building the filtering mechanism. (You can pass in a value of Nothing to this method.)</param>
	''' <returns>clsDsiKitItems</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiKitItems
		Dim dsiKitItems As clsDsiKitItems

		'----- wrap the data retrieval in a Try statement
		Try
			' A Nothing array gives a sorted query with no WHERE clause.
			If aspParams Is Nothing Then aspParams = New SqlParameter() {}
			Dim listQuery As New List(Of String)
			Dim strSelect As String = "SELECT [KitItemID], [KitID], [ItemID], [KitItemQuantity] FROM [iKitItems]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				listQuery.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next

			If (listQuery.Count > 0) Then strSelect &= " WHERE " & Join(listQuery.ToArray, " AND ")
			strSelect &= " ORDER BY " & CheckOrderBy(strOrderBy)

			Using sqlConn As New SqlConnection(ApplicationVariables.gConnectionString)
				sqlConn.Open()

				Using sqlComm As New SqlCommand(strSelect, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)

					Using sqlDa As New SqlDataAdapter(sqlComm)
						dsiKitItems = New clsDsiKitItems
						sqlDa.Fill(dsiKitItems, "iKitItems")
					End Using
				End Using

				sqlConn.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException("clsDbiKitItems.GetDataSet: Error retrieving data from table ""iKitItems"": " & ex.Message, ex)
		End Try

		Return dsiKitItems
	End Function
#End Region

	''' <summary>
	''' Accepts only an order by clause made of the table's columns, each optionally followed by ASC or DESC.
	''' </summary>
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
		' One column with optional brackets and optional ASC or DESC, case-insensitive. The
		' pattern is repeated after each comma, so extra clauses, expressions and column numbers
		' never match.
		Dim strColumn As String = "\s*\[?(KitItemID|KitID|ItemID|KitItemQuantity)\]?(\s+(ASC|DESC))?\s*"
		' ORDER BY cannot take a query parameter, so the text is pasted into the SQL. This check
		' is the only limit on that text. "KitID DESC, [ItemID]" passes. "KitID DESC ItemID", an
		' empty string and Nothing are all rejected, and the caller's Catch then wraps the error.
		If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^" & strColumn & "(," & strColumn & ")*$", RegexOptions.IgnoreCase) Then
			Throw New System.ApplicationException("Invalid order by clause: " & strOrderBy)
		End If
		Return strOrderBy
	End Function

End Class 'clsDbiKitItems
