Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxCompanies

#Region " Public Shared Methods "

	''' <summary>
	''' Gets a filled-in clsDsxCompanies DataSet, usually based on parameters passed in. 
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="aspParams">Optional list of SQL parameters - used in WHERE clause. NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDsxCompanies, or throws an exception.</returns>
	''' <remarks>Populates a typed Dataset.</remarks>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies
		' Unlike the overloads that take scConnection, this opens and closes its own connection
		' from ApplicationVariables.gConnectionString.
		Dim dsResults As clsDsxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					' This is thrown inside the Try, so callers receive it wrapped in the
					' ApplicationException built by the Catch below, with this one as
					' InnerException.
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If
				' The parameter name becomes the bracketed column name in the SQL text, with every
				' leading and trailing '@' trimmed, so it must spell a column of xCompanies. Only
				' the value is sent as a parameter. Example: "@CompanyCode" gives "[CompanyCode] =
				' @CompanyCode". A DBNull value matches no rows under SQL Server's default
				' ANSI_NULLS setting.
				alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
			Next prmLoop

			' The conditions are joined with AND, so a row must match every parameter. With no
			' parameters, no WHERE is added and the whole table is read.
			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()

				' Create the command and add parameters
				Using scCommand As New SqlCommand(strSQL, scConnection)
					' AddRange attaches the caller's own SqlParameter objects to this command.
					' ADO.NET lets a SqlParameter belong to only one command's collection, so
					' passing the same objects to a second call throws. Callers need new
					' parameters for each call.
					scCommand.Parameters.AddRange(aspParams)

					' Fill the DataSet.
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						dsResults = New clsDsxCompanies
						' The source table name decides which DataTable of the DataSet receives
						' the rows. Fill adds a new table when none of that name exists.
						sdaAdapter.Fill(dsResults, "xCompanies")
					End Using ' SqlDataAdapter
				End Using ' SqlCommand

				scConnection.Close()
			End Using ' SqlConnection

		Catch exp As System.Threading.ThreadAbortException
			' Rethrown unchanged so that a thread abort is not turned into an ApplicationException
			' by the general Catch below.
			Throw
		Catch exp As Exception
			' Every other failure is wrapped here with the original kept as InnerException, so the
			' method throws rather than returning Nothing on error.
			Throw New ApplicationException("clsDbxCompanies.GetRecord: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		' This line is reached only after a successful Fill, so dsResults is always assigned here.
		Return dsResults
	End Function 'GetRecord

	''' <summary>
	''' Gets a filled-in clsDsxCompanies DataSet, usually based on parameters passed in. 
	''' Allows for wildcard searches using % in strings. 
	''' No parameters passed means all values for companies would be retrieved.
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="aspParams">Optional list of SqlParameters - for use in WHERE clause. 
	''' NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDsxCompanies, or throws an exception.</returns>
	''' <remarks>Uses LIKE for strings rather than equals. Make sure to pass in wildcards.
	''' Populates a typed DataSet.</remarks>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxCompanies
		Dim dsResults As clsDsxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If

				' Only a String value switches the test to LIKE, so the caller's text is the
				' pattern. For example, "Acme%" finds values starting with Acme, and text with no
				' % or _ behaves like equality.
				If TypeOf prmLoop.Value Is String Then
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] LIKE " & prmLoop.ParameterName)
				Else
					' Numbers, dates, booleans, Nothing and DBNull all land here. An "=" against
					' NULL matches no rows under SQL Server's default ANSI_NULLS setting.
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
				End If
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()

				' Create the command and add parameters
				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					' Create the DataAdapter & DataSet
					Using sdaAdapter As New SqlDataAdapter(scCommand)
						dsResults = New clsDsxCompanies
						sdaAdapter.Fill(dsResults, "xCompanies")
					End Using 'SqlDataAdapter
				End Using ' SqlCommand

				scConnection.Close()
			End Using ' SqlConnection

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetRecord: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		Return dsResults
	End Function 'GetRecordLike

	''' <summary>
	''' Gets the first clsDrxCompanies returned from the table.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <returns>First clsDrxCompanies object, or null if none found.</returns>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxCompanies.clsDrxCompanies
		Dim drReturn As clsDrxCompanies = Nothing
		Try
			' There is no WHERE or ORDER BY, so which row comes first is up to SQL Server. Every
			' row is still read before the first one is kept.
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

			' This method neither opens nor closes scConnection. Fill opens a closed connection
			' for the call and closes it again, and leaves an open one open.
			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using clsDtxCompanies As New clsDtxCompanies
						sdaAdapter.Fill(clsDtxCompanies)
						If clsDtxCompanies.Rows.Count > 0 Then
							' The returned row stays attached to the table created here. No other
							' row is returned.
							drReturn = CType(clsDtxCompanies.Rows(0), clsDrxCompanies)
						End If
					End Using ' clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		Return drReturn
	End Function 'GetDataRow

	''' <summary>
	''' Gets a single clsDrxCompanies, based on parameters passed in. 
	''' No parameters passed retrieves first record based on sort order, if any.
	''' Any more than one row returned also retrieves first row.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SQL parameters - for use in WHERE clause. 
	''' NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Matching clsDrxCompanies object, or null if none found.</returns>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDrxCompanies
		Dim drReturn As clsDrxCompanies = Nothing
		Try
			Dim alstrWhere As New List(Of String)
			' There is no ORDER BY, so when several rows match, SQL does not define which one
			' comes first.
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If
				alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using clsDtxCompanies As New clsDtxCompanies
						sdaAdapter.Fill(clsDtxCompanies)
						If clsDtxCompanies.Rows.Count > 0 Then
							' Only the first row is returned; any further matches are read and
							' dropped.
							drReturn = CType(clsDtxCompanies.Rows(0), clsDrxCompanies)
						End If
					End Using ' clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		Return drReturn
	End Function 'GetDataRow

	''' <summary>
	''' Gets a single clsDrxCompanies, based on parameters passed in. 
	''' Allows for wildcard searches using % in strings. 
	''' No parameters passed retrieves first record based on sort order, if any.
	''' Any more than one row returned also retrieves first row.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SQL parameters - for use in WHERE clause. 
	''' NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Matching clsDrxCompanies object, or null if none found.</returns>
	''' <remarks>Uses LIKE for strings rather than equals. Make sure to pass in wildcards.</remarks>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDrxCompanies
		Dim drReturn As clsDrxCompanies = Nothing
		Try
			Dim alstrWhere As New List(Of String)
			' As in GetDataRow, no ORDER BY is used, so with several matches the returned row is
			' not fixed.
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If

				If TypeOf prmLoop.Value Is String Then
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] LIKE " & prmLoop.ParameterName)
				Else
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
				End If
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using clsDtxCompanies As New clsDtxCompanies
						sdaAdapter.Fill(clsDtxCompanies)
						If clsDtxCompanies.Rows.Count > 0 Then
							drReturn = CType(clsDtxCompanies.Rows(0), clsDrxCompanies)
						End If
					End Using ' clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		Return drReturn
	End Function 'GetDataRowLike

	''' <summary>
	''' Gets a single clsDrxCompanies, based on the unique keys passed in. 
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <returns>Matching clsDrxCompanies object, or null if not found.</returns>
	''' <remarks>Uses a SELECT on unique keys, so it will always return 0 or 1 DataRow.</remarks>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngCompanyID As Long) As clsDbxCompanies.clsDrxCompanies
		Dim drReturn As clsDrxCompanies = Nothing
		Try
			' CompanyID is the only condition, and its value is passed as a parameter rather than
			' placed in the text.
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies] WHERE [CompanyID] = @CompanyID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Long, which gives bigint.
				scCommand.Parameters.AddWithValue("@CompanyID", lngCompanyID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using clsDtxCompanies As New clsDtxCompanies
						sdaAdapter.Fill(clsDtxCompanies)
						If clsDtxCompanies.Rows.Count > 0 Then
							drReturn = CType(clsDtxCompanies.Rows(0), clsDrxCompanies)
						End If
					End Using ' clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataRow: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
		Return drReturn
	End Function 'GetDataRow

	''' <summary>
	''' Gets a clsDtxCompanies containing every row and column of data. Not recommended for
	''' use in real production systems. Useful during development or for tiny lookup tables.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <returns>A filled clsDtxCompanies</returns>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxCompanies.clsDtxCompanies
		Try
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' This is not in a Using because the filled table is handed to the caller, who
					' then owns it.
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using  ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
	End Function 'GetDataTable

	''' <summary>
	''' Gets a clsDtxCompanies containing every row and column of data ordered by a given expression. 
	''' Watch for SQL Injection security attacks!
	''' </summary>
	''' <param name="strOrderBy">An expression to use as the ORDER BY. Avoid SQL Injection!</param>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <returns>A filled clsDtxCompanies</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbxCompanies.clsDtxCompanies
		Try
			' The sort text never reaches SQL as given: BuildOrderBy rebuilds it from the known
			' column names or throws. An empty or Nothing strOrderBy fails there and comes back
			' wrapped in an ApplicationException.
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies] ORDER BY " & BuildOrderBy(strOrderBy)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
	End Function 'GetDataTableSort

	''' <summary>
	''' Gets a filled-in clsDtxCompanies DataTable, usually based on parameters passed in. 
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SQL parameters - used in WHERE clause. NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDtxCompanies, or throws an exception.</returns>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDtxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If
				alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try

	End Function 'GetDataTable

	''' <summary>
	''' Gets a filled-in clsDtxCompanies DataTable, usually based on parameters passed in. 
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="strOrderBy">An expression to sort by. Avoid SQL Injection!</param>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SQL parameters - used in WHERE clause. NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDtxCompanies, or throws an exception.</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDtxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If
				alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			' SQL requires ORDER BY to follow the WHERE clause, so it is appended last.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try

	End Function 'GetDataTableSort

	''' <summary>
	''' Gets a filled-in clsDtxCompanies DataTable, usually based on parameters passed in. 
	''' Allows for wildcard searches using % in strings. 
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SqlParameters - for use in WHERE clause. 
	''' NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDtxCompanies, or throws an exception.</returns>
	''' <remarks>Uses LIKE for strings rather than equals. Make sure to pass in wildcards.</remarks>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDtxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If

				If TypeOf prmLoop.Value Is String Then
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] LIKE " & prmLoop.ParameterName)
				Else
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
				End If
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
	End Function 'GetDataTableLike

	''' <summary>
	''' Gets a filled-in clsDtxCompanies DataTable, usually based on parameters passed in. 
	''' Allows for wildcard searches using % in strings. 
	''' If no parameters are passed in, all rows and columns are returned, 
	''' but this is usually not useful and not recommended.
	''' </summary>
	''' <param name="strOrderBy">An expression to sort by. Avoid SQL Injection!</param>
	''' <param name="scConnection">A pre-loaded sqlConnection object that is valid and connected.</param>
	''' <param name="aspParams">Optional list of SqlParameters - for use in WHERE clause. 
	''' NOTE: Must start with @ and match columns to be used.</param>
	''' <returns>Filled clsDtxCompanies, or throws an exception.</returns>
	''' <remarks>Uses LIKE for strings rather than equals. Make sure to pass in wildcards.</remarks>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxCompanies.clsDtxCompanies
		Try
			Dim alstrWhere As New List(Of String)
			Dim strSQL As String = "SELECT [CompanyID], [CompanyCode], [CompanyName], [CompanyABN], [CompanyDate], [CompanyIsActive], [CompanyNote], [CompanyTypeID], [CompanyWebsite], [CompanyPricingLevel] FROM [xCompanies]"
			For Each prmLoop As SqlParameter In aspParams
				If Not prmLoop.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmLoop.ParameterName)
				End If

				If TypeOf prmLoop.Value Is String Then
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] LIKE " & prmLoop.ParameterName)
				Else
					alstrWhere.Add("[" & prmLoop.ParameterName.Trim("@"c) & "] = " & prmLoop.ParameterName)
				End If
			Next prmLoop

			If alstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(alstrWhere.ToArray, " AND ")
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim clsDtxCompanies As New clsDtxCompanies
					sdaAdapter.Fill(clsDtxCompanies)
					Return clsDtxCompanies
				End Using ' SqlDataAdapter
			End Using ' SqlCommand

		Catch exp As System.Threading.ThreadAbortException
			Throw
		Catch exp As Exception
			Throw New ApplicationException("clsDbxCompanies.GetDataTable: Error retrieving data from table ""xCompanies"": " & exp.Message, exp)
		End Try
	End Function 'GetDataTableLikeSort

	''' <summary>
	''' Builds an ORDER BY list from comma-separated column names of the table, each optionally bracketed and followed by ASC or DESC.
	''' </summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
		' This list must name the same columns as the SELECT lists above. A column left out here
		' cannot be sorted on.
		Dim astrColumns() As String = {"CompanyID", "CompanyCode", "CompanyName", "CompanyABN", "CompanyDate", "CompanyIsActive", "CompanyNote", "CompanyTypeID", "CompanyWebsite", "CompanyPricingLevel"}
		Dim alstrTerms As New List(Of String)
		' Each comma-separated term is one sort key. An empty term, such as one left by a trailing
		' comma, is rejected below.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Spaces and tabs separate the column from its direction, and a run of them counts as
			' one separator.
			Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			' Zero parts means the term was empty. More than two means there are extra words after
			' the direction.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			Dim strColumn As String = astrParts(0)
			' One pair of surrounding brackets is removed. The Length > 2 test keeps "[]" from
			' becoming an empty name.
			If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
			' The column is matched case-insensitively, and the spelling taken from astrColumns is
			' what gets written.
			Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
			If strMatch Is Nothing Then Throw New ArgumentException("Invalid sort column: " & astrParts(0))
			' With no direction word nothing is added, and SQL Server sorts ascending.
			Dim strDirection As String = ""
			If astrParts.Length = 2 Then
				If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " ASC"
				ElseIf String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strDirection = " DESC"
				Else
					Throw New ArgumentException("Invalid sort direction: " & astrParts(1))
				End If
			End If
			' Only names from astrColumns are written, each bracketed again. Example: "
			' [companyname] desc, CompanyID" gives "[CompanyName] DESC, [CompanyID]".
			alstrTerms.Add("[" & strMatch & "]" & strDirection)
		Next strTerm
		Return Join(alstrTerms.ToArray, ", ")
	End Function 'BuildOrderBy

#End Region

End Class 'clsDbxCompanies
