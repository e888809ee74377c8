Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiGPSPoints

#Region " GetDataRowLike Method Family "

	''' <summary>
	''' Returns the first row that matches every parameter, or Nothing when no row matches. Each
	''' parameter name, without its '@', must be a column of iGPSPoints. String values are compared
	''' with LIKE, so the caller supplies any % or _ wildcards. Other values are compared with =.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDriGPSPoints
		' Stays Nothing unless the query returns at least one row.
		Dim driTarget As clsDriGPSPoints = Nothing

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			' An empty parameter list leaves the statement without a WHERE clause, so every row
			' qualifies.
			For Each spParam In aspParams

				' The '@' is required because the name serves as the SQL parameter and, with the
				' '@' stripped, as the column name. For example, "@TaskID" gives "[TaskID] =
				' @TaskID".
				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				' A DBNull or Nothing value is not a String, so it takes the = branch.
				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If

			Next spParam

			' Conditions are joined with AND. A Guid in "@TaskID" and "AB%" in
			' "@GPSPointsSerialNumber" give " WHERE [TaskID] = @TaskID AND [GPSPointsSerialNumber]
			' LIKE @GPSPointsSerialNumber".
			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' A SqlParameter can belong to only one parameter collection, so each call needs
				' parameter objects that no other command holds. Fill opens the connection if it
				' is closed and closes it again afterwards. It leaves an already open connection
				' open.
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Using dtiTarget As New clsDtiGPSPoints

						' Fill the DataTable and release the adapter's resources.

						sdaAdapter.Fill(dtiTarget)

						' If the SELECT statement returned a DataRow then this
						' GetDataRowLike method returns that DataRow.

						If (dtiTarget.Rows.Count > 0) Then
							' When several rows match, SQL Server decides which one comes first,
							' since the statement has no ORDER BY. The row still belongs to the
							' table created in this method.
							driTarget = dtiTarget.Rows(0)
						End If

					End Using
				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			' Rethrown on its own so a thread abort keeps its type instead of being wrapped below.
			Throw

		Catch ex2 As Exception
			' This also wraps the ApplicationException raised for a parameter name without '@', so
			' callers find that message in InnerException.
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataRow: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

		Return (driTarget)
	End Function

#End Region

#Region " GetDataRow Method Family "

	''' <summary>
	''' Returns the row whose GPSPointsID equals the given id, or Nothing when no row has it.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal guidGPSPointsID As System.Guid) _
			As clsDriGPSPoints
		Dim driTarget As clsDriGPSPoints = Nothing

		Try
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] " & _
					"WHERE [GPSPointsID] = @GPSPointsID"

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the uniqueidentifier type from the Guid.
				scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Using dtiTarget As New clsDtiGPSPoints

						' Fill the DataTable and release the adapter's resources.

						sdaAdapter.Fill(dtiTarget)

						' If the SELECT statement returned a DataRow then this
						' GetDataRow method returns that DataRow.

						If (dtiTarget.Rows.Count > 0) Then
							driTarget = dtiTarget.Rows(0)
						End If

					End Using
				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataRow: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

		Return (driTarget)
	End Function

#End Region

#Region " GetDataTable Method Family "

	''' <summary>
	''' Returns every row of iGPSPoints in a new typed table. The table is not in a Using block
	''' because the caller receives it.
	''' </summary>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection) _
			As clsDtiGPSPoints

		Try
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Returns every row, sorted by strOrderBy, which goes into the SQL text exactly as written.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection) _
			As clsDtiGPSPoints

		Try
			' Only letters, digits, underscores, whitespace, brackets, commas and periods pass. So
			' "[GPSPointsDate] DESC, [TaskID]" is accepted, and anything with quotes, semicolons,
			' dashes or parentheses is rejected before the query runs. Appending "" turns Nothing
			' into an empty string, which passes. The statement then ends in a bare ORDER BY, SQL
			' Server rejects it, and that error arrives wrapped below.
			If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],.]*$") Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] " & _
					"ORDER BY " & strOrderBy
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			' Rejections from the ORDER BY check are wrapped here as well.
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Builds the same filter as GetDataRowLike but uses = for every value, strings included, so %
	''' or _ in a string value must match literally. Returns all matching rows.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
		   As clsDtiGPSPoints

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			For Each spParam In aspParams

				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				asWhere.Add("[" & spParam.ParameterName.Trim( _
						New Char() {"@"c}) & "] = " & spParam.ParameterName)

			Next spParam

			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Filters with = on every parameter, then sorts. Both the parameter names and strOrderBy are
	''' checked before any command is created.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
		   As clsDtiGPSPoints

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			For Each spParam In aspParams

				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				asWhere.Add("[" & spParam.ParameterName.Trim( _
						New Char() {"@"c}) & "] = " & spParam.ParameterName)

			Next spParam

			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			' Checked after the WHERE clause is built, so a bad parameter name is reported ahead
			' of a bad sort clause.
			If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],.]*$") Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			strSQL += " ORDER BY " & strOrderBy

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Same filter as GetDataRowLike, but returns every matching row instead of only the first.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
		   As clsDtiGPSPoints

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			For Each spParam In aspParams

				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If

			Next spParam

			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Applies the LIKE filter of GetDataTableLike, then the checked ORDER BY clause.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
		   As clsDtiGPSPoints

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			For Each spParam In aspParams

				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				If TypeOf (spParam.Value) Is String Then
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] LIKE " & spParam.ParameterName)
				Else
					asWhere.Add("[" & spParam.ParameterName.Trim( _
							New Char() {"@"c}) & "] = " & spParam.ParameterName)
				End If

			Next spParam

			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],.]*$") Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			strSQL += " ORDER BY " & strOrderBy

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Returns a table of the rows whose GPSPointsID equals the given id. The table is empty when
	''' none match.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
			ByVal guidGPSPointsID As System.Guid) _
			As clsDtiGPSPoints

		Try
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] " & _
					"WHERE [GPSPointsID] = @GPSPointsID"
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Sorts only the rows that match the id. strOrderBy is checked before the statement is built.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal guidGPSPointsID As System.Guid) _
			As clsDtiGPSPoints

		Try
			If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],.]*$") Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] " & _
					"WHERE [GPSPointsID] = @GPSPointsID ORDER BY " & strOrderBy
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@GPSPointsID", guidGPSPointsID)

				' Create a SqlDataAdapater to fill the DataTable using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataTable to return.

					Dim dtiTarget As New clsDtiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dtiTarget)

					' Return the DataTable to the caller.

					Return (dtiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataTable: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

#End Region

#Region " GetDataSet Method Family "

	''' <summary>
	''' Returns every row in a new typed dataset.
	''' </summary>
	Friend Shared Function GetDataSet( _
			ByVal scConnection As SqlConnection) _
			As clsDsiGPSPoints

		Try
			' The Fill below names the table "iGPSPoints". The rows go into the dataset table with
			' that name, so it must match the name of the typed table.
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' Create a SqlDataAdapater to fill the DataSet using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataSet to return.

					Dim dsiTarget As New clsDsiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dsiTarget, "iGPSPoints")

					' Return the DataSet to the caller.

					Return (dsiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataSet: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Dataset version of GetDataTableSort, with the same ORDER BY check.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection) _
			As clsDsiGPSPoints

		Try
			If Not Regex.IsMatch(strOrderBy & "", "^[\w\s\[\],.]*$") Then
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints] " & _
					"ORDER BY " & strOrderBy
			
			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)

				' Create a SqlDataAdapater to fill the DataSet using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataSet to return.

					Dim dsiTarget As New clsDsiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dsiTarget, "iGPSPoints")

					' Return the DataSet to the caller.

					Return (dsiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataSet: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

	''' <summary>
	''' Dataset version of the exact-match GetDataTable. String values are compared with =, not
	''' LIKE.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
		   As clsDsiGPSPoints

		Try
			' If any SqlParameters were passed in then construct a WHERE clause
			' based on them.

			Dim asWhere As New List(Of String)
			Dim strSQL As String = "SELECT [GPSPointsID], [GPSPointsDate], " & _
					"[GPSPointsLatitude], [GPSPointsLongitude], [TaskID], " & _
					"[ItemID], [GPSPointsSerialNumber] FROM [iGPSPoints]"
			Dim spParam As SqlParameter

			For Each spParam In aspParams

				If Not (spParam.ParameterName.StartsWith("@")) Then
					Throw New ApplicationException( _
							"Parameter name missing leading '@'. " & _
							"Parameter: " & spParam.ParameterName)
				End If

				asWhere.Add("[" & spParam.ParameterName.Trim( _
						New Char() {"@"c}) & "] = " & spParam.ParameterName)

			Next spParam

			If (asWhere.Count > 0) Then
				strSQL += " WHERE " & Join(asWhere.ToArray(), " AND ")
			End If

			' Create a SqlCommand object to encapsulate the SELECT statement
			' and its parameters.

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				' Create a SqlDataAdapater to fill the DataSet using the
				' SqlCommand, then release the command's resources.

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' Create a typed DataSet to return.

					Dim dsiTarget As New clsDsiGPSPoints()

					' Fill the DataTable and release the adapter's resources.

					sdaAdapter.Fill(dsiTarget, "iGPSPoints")

					' Return the DataSet to the caller.

					Return (dsiTarget)

				End Using
			End Using

		Catch ex1 As Threading.ThreadAbortException
			Throw

		Catch ex2 As Exception
			Throw New ApplicationException( _
					"clsDbiGPSPoints.GetDataSet: " & _
					"Error retrieving data from table " & _
					"""iGPSPoints"": " & ex2.Message, ex2)

		End Try

	End Function

#End Region

End Class
