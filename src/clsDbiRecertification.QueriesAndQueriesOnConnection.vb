Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiRecertification

#Region " Retrieval Methods "

#Region " GetDataSet "

	''' <summary>
	''' Filters by every parameter passed and sorts the result. A parameter whose value is a String
	''' is matched with LIKE, so any wildcards must be in the value itself. Any other value is
	''' matched with "=". All conditions are joined with AND. strOrderBy is appended verbatim after
	''' ORDER BY, so it must be a valid column list for this table and must not be empty.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification

		Try

			' Used to build the WHERE clause
			Dim lstParamList As New List(Of String)

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Build the WHERE clause
			For Each spParam As SqlParameter In aspParams
				' The column name is taken from the parameter name with its '@' removed, so the
				' text after '@' must be a column of iRecertification. Trim strips '@' from both
				' ends of the name.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' A value of Nothing or DBNull is not a String, so it gets "= @Name". With the
				' default ANSI_NULLS setting, that condition matches no rows.
				If TypeOf spParam.Value Is String Then
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' With no parameters the WHERE clause is left out and every row in the table is
			' returned.
			If lstParamList.Count > 0 Then
				' For example, @JobID set to a Guid and @RecertificationBuildingName set to
				' "North%" give: WHERE [JobID] = @JobID AND [RecertificationBuildingName] LIKE
				' @RecertificationBuildingName.
				strSqlStmt &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' Order by
			strSqlStmt &= " ORDER BY " & strOrderBy

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddRange(aspParams)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						' Rows land in the table named "iRecertification" in the data set. No
						' match gives an empty table, not Nothing.
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so callers see the abort itself rather than a
			' wrapped ApplicationException.
			Throw

		Catch ex As Exception
			' Every other failure is wrapped with the table name, and the original exception is
			' kept as InnerException.
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the rows whose RecertificationID equals the given Guid. The Guid is sent as a
	''' parameter, not concatenated into the SQL.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal guidRecertificationID As Guid) As clsDsiRecertification

		Try

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same ID filter as GetDataSet(Guid), plus strOrderBy appended verbatim after ORDER BY. It
	''' must be a valid column list.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidRecertificationID As Guid) As clsDsiRecertification

		Try

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID ORDER BY " & strOrderBy

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataSet: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region " GetRecord "

	''' <summary>
	''' Runs the same query as GetDataSet(Guid) and returns the whole data set.
	''' </summary>
	Friend Shared Function GetRecord(ByVal guidRecertificationID As Guid) As clsDsiRecertification

		Try

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Every parameter is matched with "=", strings included, so % and _ in a string value are
	''' compared literally. The same '@' and column-name rules apply as in GetDataSetLikeSort. With
	''' no parameters, all rows are returned.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification

		Try

			' Used to build the WHERE clause
			Dim lstParamList As New List(Of String)

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Build the WHERE clause
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Name "@JobID" becomes "[JobID] = @JobID".
				lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstParamList.Count > 0 Then
				strSqlStmt &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddRange(aspParams)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same filter rules as GetDataSetLikeSort but with no ORDER BY, so row order is not defined.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiRecertification

		Try

			' Used to build the WHERE clause
			Dim lstParamList As New List(Of String)

			' Declare the return value and the SQL statement
			Dim dsiResults As clsDsiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Build the WHERE clause
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf spParam.Value Is String Then
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstParamList.Count > 0 Then
				strSqlStmt &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' Create and open the connection
			Using scConnection As New SqlConnection(gConnectionString)
				scConnection.Open()

				' Create the command
				Using scCommand As New SqlCommand(strSqlStmt, scConnection)
					' Add the parameters
					scCommand.Parameters.AddRange(aspParams)

					' Create the DataAdapter
					Using daAdapter As New SqlDataAdapter(scCommand)
						' Create and fill the DataSet
						dsiResults = New clsDsiRecertification
						daAdapter.Fill(dsiResults, "iRecertification")
					End Using
				End Using

				' Close the connection
				scConnection.Close()
			End Using

			' Return the result
			Return dsiResults

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetRecord: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region " GetDataRow "

	''' <summary>
	''' Returns the first row of the whole table, or Nothing when the table is empty. There is no
	''' WHERE or ORDER BY, so which row comes first is not defined. The caller owns the connection,
	''' which is neither opened nor disposed here. A DataAdapter opens a closed connection for the
	''' Fill and closes it again afterwards.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriRecertification

		Dim driResult As clsDriRecertification = Nothing

		Try

			' Declare the SQL statement
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)
				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					Using dtiResults As New clsDtiRecertification
						' Every row of the table is read, although only the first is returned.
						daAdapter.Fill(dtiResults)

						' Check for a row
						If dtiResults.Rows.Count > 0 Then
							' Get the row
							driResult = CType(dtiResults.Rows(0), clsDriRecertification)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the result
		Return driResult
	End Function

	''' <summary>
	''' Returns the first row matching all parameters by equality, or Nothing when none match. With
	''' no parameters it behaves like GetDataRow(scConnection). The caller owns the connection, and
	''' the parameter objects are attached to this command as in GetDataSetLikeSort.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertification

		Dim driResult As clsDriRecertification = Nothing

		Try

			' Used to build the WHERE clause
			Dim lstParamList As New List(Of String)

			' Declare the SQL statement
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Build the WHERE clause
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				' Strings are compared with "=", so wildcard characters are not expanded.
				lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstParamList.Count > 0 Then
				strSqlStmt &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)
				' Add the parameters
				scCommand.Parameters.AddRange(aspParams)

				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					Using dtiResults As New clsDtiRecertification
						daAdapter.Fill(dtiResults)

						' Check for a row
						If dtiResults.Rows.Count > 0 Then
							' Get the row
							driResult = CType(dtiResults.Rows(0), clsDriRecertification)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the result
		Return driResult
	End Function

	''' <summary>
	''' Returns the first row matching the parameters, using LIKE for String values and "="
	''' otherwise, or Nothing when none match. Without an ORDER BY, which matching row is first is
	''' not defined.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriRecertification

		Dim driResult As clsDriRecertification = Nothing

		Try

			' Used to build the WHERE clause
			Dim lstParamList As New List(Of String)

			' Declare the SQL statement
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Build the WHERE clause
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If

				If TypeOf spParam.Value Is String Then
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstParamList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstParamList.Count > 0 Then
				strSqlStmt &= " WHERE " & Join(lstParamList.ToArray, " AND ")
			End If

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)
				' Add the parameters
				scCommand.Parameters.AddRange(aspParams)

				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					Using dtiResults As New clsDtiRecertification
						daAdapter.Fill(dtiResults)

						' Check for a row
						If dtiResults.Rows.Count > 0 Then
							' Get the row
							driResult = CType(dtiResults.Rows(0), clsDriRecertification)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the result
		Return driResult
	End Function

	''' <summary>
	''' Returns the row whose RecertificationID equals the Guid, or Nothing if there is none. The
	''' caller's connection is used and left to the caller.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidRecertificationID As Guid) As clsDriRecertification

		Dim driResult As clsDriRecertification = Nothing

		Try

			' Declare the SQL statement
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] WHERE [RecertificationID] = @RecertificationID"

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)
				' Add the parameters
				scCommand.Parameters.AddWithValue("@RecertificationID", guidRecertificationID)

				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					Using dtiResults As New clsDtiRecertification
						daAdapter.Fill(dtiResults)

						' Check for a row
						If dtiResults.Rows.Count > 0 Then
							' Get the row
							driResult = CType(dtiResults.Rows(0), clsDriRecertification)
						End If
					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataRow: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try

		' Return the result
		Return driResult
	End Function

#End Region

#Region " GetDataTable "

	''' <summary>
	''' Returns every row of iRecertification in a new table on the caller's connection. The table
	''' is not disposed here, so the caller owns it. An empty source gives an empty table, not
	''' Nothing.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiRecertification

		Try

			' Declare the return value and the SQL statement
			Dim dtiResult As clsDtiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification]"

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)

				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					dtiResult = New clsDtiRecertification
					daAdapter.Fill(dtiResult)
				End Using
			End Using

			' Return the result
			Return dtiResult

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same as GetDataTable, with strOrderBy appended verbatim after ORDER BY. It must be a valid
	''' column list for this table.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiRecertification

		Try

			' Declare the return value and the SQL statement
			Dim dtiResult As clsDtiRecertification
			Dim strSqlStmt As String

			' SQL statement
			strSqlStmt = "SELECT [RecertificationID], [RecertificationDate], [JobID], [RecertificationSerialNumber], [ContactID], [RecertificationBuildingName], [RecertificationConnectionToStructureID], [RecertificationConditionID], [RecertificationLayoutQualityID], [RecertificationSignageID], [RecertificationLatitude], [RecertificationLongitutde], [RecertificationNote] FROM [iRecertification] ORDER BY " & strOrderBy

			' Create the command
			Using scCommand As New SqlCommand(strSqlStmt, scConnection)

				' Create the DataAdapter
				Using daAdapter As New SqlDataAdapter(scCommand)
					' Create and fill the DataTable
					dtiResult = New clsDtiRecertification
					daAdapter.Fill(dtiResult)
				End Using
			End Using

			' Return the result
			Return dtiResult

		Catch ex As System.Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbiRecertification.GetDataTable: Error retrieving data from table ""iRecertification"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#End Region

End Class
