Imports System.Data.SqlClient
Imports System.Xml.Serialization

Partial Friend NotInheritable Class clsDbxPriceView

#Region "Data Access Methods"

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="guidPriceViewID">Identifies the database row to retrieve.</param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetDataSet(ByVal guidPriceViewID As System.Guid) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]" & _
					" WHERE [PriceViewID] = @PriceViewID"

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					' AddWithValue infers the SQL type from the Guid, so the comparison is done as
					' a uniqueidentifier and not as text.
					scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						' The table name passed to Fill must match the typed table inside
						' clsDsxPriceView. Under any other name, the adapter would add a new
						' untyped table and leave the typed one empty.
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			' ThreadAbortException is rethrown as it stands so that an aborting thread is not
			' reported as a data-access error.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped with the method and table name. The original
			' exception is kept as InnerException for diagnosis.
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		' If no row matches, the data set is returned empty, not as Nothing.
		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="strOrderBy">Specifies any column sorts.</param>
	''' <param name="guidPriceViewID">Identifies the database row to retrieve.</param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidPriceViewID As System.Guid) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			' The sort text is checked before it is concatenated into the SQL, because it is the
			' only part of the statement that cannot be passed as a parameter. The
			' ApplicationException thrown here is caught by the general handler below and wrapped
			' a second time, so callers see the sort message as the inner exception.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New System.ApplicationException( _
						"Invalid sort expression: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]" & _
					" WHERE [PriceViewID] = @PriceViewID" & _
					" ORDER BY " & strOrderBy

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="strOrderBy">Specifies any column sorts.</param>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'</param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim alstClauses As New List(Of String)

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				' The column name comes from the parameter name with the "@" stripped, so each
				' parameter must be named exactly after a column. For example, "@PrivilegeID"
				' yields "[PrivilegeID] = @PrivilegeID". Trim also removes a trailing "@", and two
				' parameters with the same name produce a command the server rejects.
				alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
						"] = " & scParam.ParameterName)
			Next scParam

			' With no parameters there is no WHERE clause, and every row in the table is returned.
			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			' The check runs after the WHERE clause is built but before any connection is opened,
			' so a rejected sort never reaches the database.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New System.ApplicationException( _
						"Invalid sort expression: " & strOrderBy)
			End If

			strSQL &= " ORDER BY " & strOrderBy

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					' The caller's parameter objects are attached to this command. ADO.NET rejects
					' a SqlParameter that already belongs to another command's collection, so
					' build new parameter objects for each call.
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'. 
	''' A "LIKE" statement is used for String Values, and the goal is to select those instances
	''' identical to the String, or those that start with the String. To enable "like" at the end 
	''' of the string, append the wildcard "%". For example: @MyParam1='Value1%'. If "MyParam1" 
	''' is the name of a column in the XPriceView Table, selection will include all rows where that column 
	''' begins with "Value1". Any row with a column "MyParam1" that contains "Value1" in any characters 
	''' other than at the beginning of the column's values, will not be selected.
	''' </param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim alstClauses As New List(Of String)

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				' Only String values get LIKE, so "%" and "_" inside the value act as wildcards.
				' Without a wildcard, the value must match the whole column. For example, "Abc%"
				' matches "Abcdef" but not "xAbc". Every other value type, Guid included, is
				' compared with "=".
				If TypeOf scParam.Value Is String Then
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] LIKE " & scParam.ParameterName)
				Else
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] = " & scParam.ParameterName)
				End If
			Next scParam

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="strOrderBy">Specifies any column sorts.</param>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'. 
	''' A "LIKE" statement is used for String Values, and the goal is to select those instances
	''' identical to the String, or those that start with the String. To enable "like" at the end 
	''' of the string, append the wildcard "%". For example: @MyParam1='Value1%'. If "MyParam1" 
	''' is the name of a column in the XPriceView Table, selection will include all rows where that column 
	''' begins with "Value1". Any row with a column "MyParam1" that contains "Value1" in any characters 
	''' other than at the beginning of the column's values, will not be selected.
	''' </param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim alstClauses As New List(Of String)

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				' String values use LIKE and all other types use "=", the same rule as
				' GetDataSetLike. The sort check follows the filter.
				If TypeOf scParam.Value Is String Then
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] LIKE " & scParam.ParameterName)
				Else
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] = " & scParam.ParameterName)
				End If
			Next scParam

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New System.ApplicationException( _
						"Invalid sort expression: " & strOrderBy)
			End If

			strSQL &= " ORDER BY " & strOrderBy

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="guidPriceViewID">Identifies the database row to retrieve.</param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetRecord(ByVal guidPriceViewID As System.Guid) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			' This query is the same as the one in GetDataSet and returns a data set that is empty
			' when no row has this PriceViewID.
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]" & _
					" WHERE [PriceViewID] = @PriceViewID"

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'</param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim alstClauses As New List(Of String)

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			' With no parameters, no WHERE clause is added and the whole table is returned.
			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
						"] = " & scParam.ParameterName)
			Next scParam

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'. 
	''' A "LIKE" statement is used for String Values, and the goal is to select those instances
	''' identical to the String, or those that start with the String. To enable "like" at the end 
	''' of the string, append the wildcard "%". For example: @MyParam1='Value1%'. If "MyParam1" 
	''' is the name of a column in the XPriceView Table, selection will include all rows where that column 
	''' begins with "Value1". Any row with a column "MyParam1" that contains "Value1" in any characters 
	''' other than at the beginning of the column's values, will not be selected.
	''' </param>
	''' <returns>Returns a clsDsxPriceView.</returns>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
			As clsDsxPriceView

		Dim dsData As clsDsxPriceView
		Try
			Dim alstClauses As New List(Of String)

			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				' String values are matched with LIKE and all other types with "=", as in
				' GetDataSetLike.
				If TypeOf scParam.Value Is String Then
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] LIKE " & scParam.ParameterName)
				Else
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] = " & scParam.ParameterName)
				End If
			Next scParam

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			Using scDatabase As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
				scDatabase.Open()
				Using scCommand As New SqlClient.SqlCommand( _
						strSQL, scDatabase)
					scCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
						dsData = New clsDsxPriceView
						sdaAdapter.Fill(dsData, "xPriceView")
					End Using
				End Using
				scDatabase.Close()
			End Using
		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return dsData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="scConnection">Connection to a SQL Server database.</param>
	''' <returns>Returns a clsDbxPriceView.clsDrxPriceView.</returns>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlClient.SqlConnection _
	) As clsDbxPriceView.clsDrxPriceView

		' This stays Nothing when the query returns no rows, so callers must test for Nothing
		' before using the result.
		Dim drwData As clsDbxPriceView.clsDrxPriceView = Nothing
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			' The caller owns the connection, and this method never opens, closes or disposes it.
			' SqlDataAdapter.Fill opens a closed connection for the fill and closes it again, but
			' it leaves an open connection open.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dttData As New clsDbxPriceView.clsDtxPriceView
						sdaAdapter.Fill(dttData)
						' Only the first row is kept. This overload has no WHERE or ORDER BY
						' clause, so with several rows which row comes back depends on the server.
						If dttData.Rows.Count > 0 Then
							drwData = CType(dttData.Rows(0),  _
									clsDbxPriceView.clsDrxPriceView)
						End If
					End Using
				End Using
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return drwData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="scConnection">Connection to a SQL Server database.</param>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'</param>
	''' <returns>Returns a clsDbxPriceView.clsDrxPriceView.</returns>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter _
	) As clsDbxPriceView.clsDrxPriceView

		Dim drwData As clsDbxPriceView.clsDrxPriceView = Nothing
		Try
			Dim alstClauses As New List(Of String)
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			' The same naming rule applies as in GetDataSetSort: each parameter name without its
			' "@" must be a column name.
			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
						"] = " & scParam.ParameterName)
			Next

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			' The caller's connection is used as is, and its state is left as it was found.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dttData As New clsDbxPriceView.clsDtxPriceView
						sdaAdapter.Fill(dttData)
						' Any rows after the first are dropped, and Nothing is returned when none
						' match.
						If dttData.Rows.Count > 0 Then
							drwData = CType(dttData.Rows(0),  _
									clsDbxPriceView.clsDrxPriceView)
						End If
					End Using
				End Using
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return drwData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="scConnection">Connection to a SQL Server database.</param>
	''' <param name="aspParams">One or more parameters separated by commas. 
	''' For example: @MyParam1='Value1', @MyParam2='Value2'. 
	''' A "LIKE" statement is used for String Values, and the goal is to select those instances
	''' identical to the String, or those that start with the String. To enable "like" at the end 
	''' of the string, append the wildcard "%". For example: @MyParam1='Value1%'. If "MyParam1" 
	''' is the name of a column in the XPriceView Table, selection will include all rows where that column 
	''' begins with "Value1". Any row with a column "MyParam1" that contains "Value1" in any characters 
	''' other than at the beginning of the column's values, will not be selected.
	''' </param>
	''' <returns>Returns a clsDbxPriceView.clsDrxPriceView.</returns>
	Friend Shared Function GetDataRowLike( _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal ParamArray aspParams() As SqlClient.SqlParameter _
	) As clsDbxPriceView.clsDrxPriceView

		Dim drwData As clsDbxPriceView.clsDrxPriceView = Nothing
		Try
			Dim alstClauses As New List(Of String)
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"

			For Each scParam As SqlClient.SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New System.ApplicationException( _
							"Parameter name missing leading '@'. Parameter: " & _
							scParam.ParameterName)
				End If
				' String values are matched with LIKE and all other types with "=", as in
				' GetDataSetLike.
				If TypeOf scParam.Value Is String Then
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] LIKE " & scParam.ParameterName)
				Else
					alstClauses.Add("[" & scParam.ParameterName.Trim("@"c) & _
							"] = " & scParam.ParameterName)
				End If
			Next

			If alstClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(alstClauses.ToArray, " AND ")
			End If

			' The caller's connection is used and left in the state it was found.
			Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dttData As New clsDbxPriceView.clsDtxPriceView
						sdaAdapter.Fill(dttData)
						' When a prefix pattern matches several rows, only the first is returned.
						' With no ORDER BY clause, which row that is depends on the server.
						If dttData.Rows.Count > 0 Then
							drwData = CType(dttData.Rows(0),  _
									clsDbxPriceView.clsDrxPriceView)
						End If
					End Using
				End Using
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return drwData

	End Function

	''' <summary>
	''' Retrieves a strongly-typed row of data from the database.
	''' </summary>
	''' <param name="scConnection">Connection to a SQL Server database.</param>
	''' <param name="guidPriceViewID">Identifies the database row to retrieve.</param>
	''' <returns>Returns a clsDbxPriceView.clsDrxPriceView.</returns>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlClient.SqlConnection, _
			ByVal guidPriceViewID As System.Guid _
	) As clsDbxPriceView.clsDrxPriceView

		Dim drwData As clsDbxPriceView.clsDrxPriceView = Nothing
		Try
			Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]" & _
					" WHERE [PriceViewID] = @PriceViewID"

			Using scCommand As New SqlClient.SqlCommand( _
					strSQL, scConnection)
				' The ID is passed as a parameter, so the statement text stays the same for every
				' ID.
				scCommand.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dttData As New clsDbxPriceView.clsDtxPriceView
						sdaAdapter.Fill(dttData)
						' Nothing is returned when no row has this PriceViewID.
						If dttData.Rows.Count > 0 Then
							drwData = CType(dttData.Rows(0),  _
									clsDbxPriceView.clsDrxPriceView)
						End If
					End Using
				End Using
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
					"clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & _
					ex.Message, ex)
		End Try

		Return drwData

	End Function

	''' <summary>
	''' Checks that a sort expression holds only column names, each optionally followed by ASC or DESC.
	''' </summary>
	''' <param name="strOrderBy">The sort expression to check.</param>
	''' <returns>Returns True when the expression is safe to append to an ORDER BY clause.</returns>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean

		' Each sort item is a bracketed or bare name, optionally dotted (as in
		' dbo.[PriceViewSale]), optionally followed by ASC or DESC. Items are separated by commas.
		' For example, "[PriceViewSale] DESC, PrivilegeID" passes, but "PriceViewSale; DROP" fails
		' because ";" is neither a name character nor a separator.
		Const strItem As String = "(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?"

		' Nothing returns False. An empty or whitespace-only string also fails, because every item
		' needs at least one name character, so callers cannot omit the ORDER BY this way.
		Return strOrderBy IsNot Nothing AndAlso _
				System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, _
						"^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$", _
						System.Text.RegularExpressions.RegexOptions.IgnoreCase)

	End Function

#End Region

End Class
