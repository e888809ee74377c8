Option Strict Off

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiItemCheckOut

#Region "GetRecord Methods"
	''' <summary>Gets a typed data set containing all returned records.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed data set containing all returned records.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

		' Create a typed dataset
		Dim dsiItemCheckOut As clsDsiItemCheckOut

		' This method takes no transaction, so if the connection has a pending local transaction
		' SqlCommand refuses to run a command without its Transaction set, and that
		' InvalidOperationException is wrapped below.
		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				' Without the leading '@' the right side of the condition would be read as a
				' column or keyword rather than the parameter, so such names are rejected before
				' any SQL is built.
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				' The column name is the parameter name with its '@' trimmed, so each parameter
				' must be named after a column of iItemCheckOut; for example "@JobID" yields
				' "[JobID] = @JobID". A name that matches no column reaches the server, fails
				' there and comes back wrapped in an ApplicationException.
				asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next
			' With no parameters no WHERE is added and every row of the table is returned; with
			' several, the conditions are joined with AND so a row must match each one.
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection
			Using scSelect As New SqlCommand(strSQL, scConnection)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data set
					dsiItemCheckOut = New clsDsiItemCheckOut()

					' Fill the data set with the selected records
					daSelect.Fill(dsiItemCheckOut, "iItemCheckOut")

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			' ThreadAbortException is rethrown unchanged so a thread abort keeps its type instead
			' of being turned into an ApplicationException by the handler below.
			Throw

		Catch ex As Exception
			' Every failure inside the Try is wrapped here, including the missing-'@'
			' ApplicationException raised above and any SqlException from the server, so callers
			' receive an ApplicationException and find the original error in InnerException.
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		' The parameters passed in stay in the disposed command's collection, and ADO.NET lets a
		' SqlParameter belong to only one collection, so passing the same objects to a second call
		' fails and is wrapped as ApplicationException. This line is reached only when the Try
		' completed, so the data set is always assigned and its rows sit in its "iItemCheckOut"
		' table.
		Return dsiItemCheckOut

	End Function

	''' <summary>Gets a typed data set containing all returned records.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed data set containing all returned records.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCheckOut

		' Create a typed dataset
		Dim dsiItemCheckOut As clsDsiItemCheckOut

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				If TypeOf sp.Value Is String Then
					' Only parameters whose Value is a String are compared with LIKE, so the
					' caller supplies any wildcards; a value of "%strap%" on "@ItemCheckOutNote"
					' matches notes containing that text, while a string with no wildcard
					' characters acts as an exact match.
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)

				Else
					' Values of any other type, including Nothing and DBNull, use equality; a
					' DBNull value matches no rows under SQL Server's default ANSI_NULLS setting,
					' so this cannot select rows whose column is NULL.
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
				End If
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection
			Using scSelect As New SqlCommand(strSQL, scConnection)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data set
					dsiItemCheckOut = New clsDsiItemCheckOut()

					' Fill the data set with the selected records
					daSelect.Fill(dsiItemCheckOut, "iItemCheckOut")

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetRecord: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dsiItemCheckOut

	End Function
#End Region

#Region "Overloaded GetDataRow Methods"
	''' <summary>Gets a typed data row for the first row returned.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <returns>Returns a typed DataRow or Nothing if no records found.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbiItemCheckOut.clsDriItemCheckOut

		' Initialize a typed DataRow
		Dim driItemCheckOut As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing

		' Without a WHERE this reads every row and keeps only the first; with no ORDER BY, SQL
		' does not define which row comes first, so the result can differ between calls.
		Try

			Dim strSQL As String

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					Using dtiItemCheckOut As New clsDbiItemCheckOut.clsDtiItemCheckOut()

						' Fill the data table with the selected records
						daSelect.Fill(dtiItemCheckOut)

						' Return the first (and hopefully only) row
						If dtiItemCheckOut.Rows.Count > 0 Then
							' Option Strict Off lets the untyped DataRow from Rows(0) be assigned
							' to the typed row variable without a cast.
							driItemCheckOut = dtiItemCheckOut.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		' Stays Nothing when the table has no rows.
		Return driItemCheckOut

	End Function

	''' <summary>Gets a typed data row for the first row returned.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed DataRow or Nothing if no records found.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemCheckOut.clsDriItemCheckOut

		' Initialize a typed DataRow
		Dim driItemCheckOut As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					Using dtiItemCheckOut As New clsDbiItemCheckOut.clsDtiItemCheckOut()

						' Fill the data table with the selected records
						daSelect.Fill(dtiItemCheckOut)

						' Return the first (and hopefully only) row
						If dtiItemCheckOut.Rows.Count > 0 Then
							' Only the first matching row is kept; when the parameters match
							' several rows the rest are dropped without notice, and which one
							' comes first is not fixed because the query has no ORDER BY.
							driItemCheckOut = dtiItemCheckOut.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return driItemCheckOut

	End Function

	''' <summary>Gets a typed data row for the first row returned.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed DataRow or Nothing if no records found.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemCheckOut.clsDriItemCheckOut

		' Initialize a typed DataRow
		Dim driItemCheckOut As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				If TypeOf sp.Value Is String Then
					' Same rule as GetRecordLike: String values use LIKE with caller-supplied
					' wildcards, all other values use equality.
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)

				Else
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
				End If
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					Using dtiItemCheckOut As New clsDbiItemCheckOut.clsDtiItemCheckOut()

						' Fill the data table with the selected records
						daSelect.Fill(dtiItemCheckOut)

						' Return the first (and hopefully only) row
						If dtiItemCheckOut.Rows.Count > 0 Then
							driItemCheckOut = dtiItemCheckOut.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		' Stays Nothing when no row matched the conditions.
		Return driItemCheckOut

	End Function

	''' <summary>Gets a typed data row from the table for the supplied primary key.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving a record.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="lngItemCheckOutID">Identifier.</param>
	''' <returns>Returns a typed DataRow or Nothing if no records found.</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal lngItemCheckOutID As Long) As clsDbiItemCheckOut.clsDriItemCheckOut

		' Initialize a typed DataRow
		Dim driItemCheckOut As clsDbiItemCheckOut.clsDriItemCheckOut = Nothing

		Try

			Dim strSQL As String

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut] WHERE [ItemCheckOutID] = @ItemCheckOutID"

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the parameters
				scSelect.Parameters.AddWithValue("@ItemCheckOutID", lngItemCheckOutID)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					Using dtiItemCheckOut As New clsDbiItemCheckOut.clsDtiItemCheckOut()

						' Fill the data table with the selected records
						daSelect.Fill(dtiItemCheckOut)

						' Return the first (and hopefully only) row
						If dtiItemCheckOut.Rows.Count > 0 Then
							' The lookup is by identifier, so at most one row is expected;
							' AddWithValue infers the SQL type from the Long, giving bigint.
							driItemCheckOut = dtiItemCheckOut.Rows(0)
						End If

					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataRow: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return driItemCheckOut

	End Function
#End Region

#Region "Overloaded GetDataTable Methods"
	''' <summary>Gets a typed data table containing ALL of the rows in the table.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <returns>Returns a typed DataTable (will be empty if no records are found).</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbiItemCheckOut.clsDtiItemCheckOut

		' Create a typed DataTable
		Dim dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

		' The query has no WHERE, so the whole table is loaded; on an empty table the result is an
		' empty typed table rather than Nothing.
		Try

			Dim strSQL As String

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut()

					' Fill the data table will ALL of the records
					daSelect.Fill(dtiItemCheckOut)

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dtiItemCheckOut

	End Function
	''' <summary>Gets a typed data table containing ALL of the rows in the table.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="strOrderBy">ORDER BY statement e.g. "LastName, FirstName DESC."</param>
	''' <returns>Returns a typed DataTable (will be empty if no records are found).</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbiItemCheckOut.clsDtiItemCheckOut

		' Create a typed DataTable
		Dim dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

		Try

			Dim strSQL As String

			' Only allow column names with an optional sort direction
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				' The sort text is pasted into the SQL, so it must be a comma-separated list of
				' column names made of word characters, each optionally in brackets and followed
				' by ASC or DESC in any case; "[ItemID] DESC, LocationID" passes. Nothing and an
				' empty string fail because at least one name is required. Names are not checked
				' against the table, so an unknown column fails at the server.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut] ORDER BY " & strOrderBy

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut()

					' Fill the data table will ALL of the records
					daSelect.Fill(dtiItemCheckOut)

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dtiItemCheckOut

	End Function

	''' <summary>Gets a typed data table for the rows matching the conditions supplied.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed DataTable (will be empty if no records are found).</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemCheckOut.clsDtiItemCheckOut

		' Create a typed DataTable
		Dim dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				' Same column-from-parameter-name rule as GetRecord; no parameters returns every
				' row.
				asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut()

					' Fill the data table with the selected records
					daSelect.Fill(dtiItemCheckOut)

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dtiItemCheckOut

	End Function
	''' <summary>Gets a typed data table for the rows matching the conditions supplied.</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="strOrderBy">ORDER BY statement e.g. "LastName, FirstName DESC."</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed DataTable (will be empty if no records are found).</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemCheckOut.clsDtiItemCheckOut

		' Create a typed DataTable
		Dim dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				' Same column-from-parameter-name rule as GetRecord; the WHERE must be complete
				' before ORDER BY is added below.
				asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Only allow column names with an optional sort direction
			If Not Regex.IsMatch(If(strOrderBy, ""), "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
				' The check runs before the command is created, so an invalid sort never reaches
				' the server; the exception is then wrapped by the general handler like any other.
				Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			' ORDER BY is appended only after the WHERE clause because SQL requires that clause
			' order.
			strSQL &= " ORDER BY " & strOrderBy

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut()

					' Fill the data table with the selected records
					daSelect.Fill(dtiItemCheckOut)

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dtiItemCheckOut

	End Function

	''' <summary>Gets a typed data table for the rows matching the conditions supplied (using Like for string parameters).</summary>
	''' <param name="scConnection">The open data connection to use for retrieving records.</param>
	''' <param name="stTransaction">The current SqlTransaction object (can be Nothing).</param>
	''' <param name="aspParams">A parameter array containing SELECT parameters (must begin with @).</param>
	''' <returns>Returns a typed DataTable (will be empty if no records are found).</returns>
	''' <exception cref="System.Data.SqlClient.SqlException">If there is an error with the SQL statement.</exception>
	''' <exception cref="System.ApplicationException">If there is any other error.</exception>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
	  ByVal stTransaction As SqlTransaction, _
	  ByVal ParamArray aspParams() As SqlParameter) As clsDbiItemCheckOut.clsDtiItemCheckOut

		' Create a typed DataTable
		Dim dtiItemCheckOut As clsDbiItemCheckOut.clsDtiItemCheckOut

		Try

			Dim strSQL As String
			Dim asWhereConditions As New List(Of String)

			' Create the SQL SELECT statement
			strSQL = "SELECT [ItemCheckOutID], " & _
				"[ItemID], " & _
				"[ItemCheckOutDateTime], " & _
				"[ItemCheckOutNote], " & _
				"[ItemCheckOutSerialNumber], " & _
				"[PalletID], " & _
				"[LotID], " & _
				"[ContactID], " & _
				"[JobID], " & _
				"[ItemCheckOutIsReturned], " & _
				"[ItemCheckOutReturnDateTime], " & _
				"[LocationID] " & _
				"FROM [iItemCheckOut]"

			' Append the WHERE if there is a parameter array
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If

				If TypeOf sp.Value Is String Then
					' String values use LIKE with caller-supplied wildcards; all other values,
					' including Nothing and DBNull, use equality.
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)

				Else
					asWhereConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
				End If
			Next
			If asWhereConditions.Count > 0 Then
				strSQL &= " WHERE " & Join(asWhereConditions.ToArray, " AND ")
			End If

			' Create a command using the connection and transaction
			Using scSelect As New SqlCommand(strSQL, scConnection, stTransaction)

				' Add the select parameters.
				scSelect.Parameters.AddRange(aspParams)

				' Create a data adapter using the command
				Using daSelect As New SqlDataAdapter(scSelect)

					' Create a new typed data table
					dtiItemCheckOut = New clsDbiItemCheckOut.clsDtiItemCheckOut()

					' Fill the data table with the selected records
					daSelect.Fill(dtiItemCheckOut)

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbiItemCheckOut.GetDataTable: Error retrieving data from table ""iItemCheckOut"": " & ex.Message, ex)

		End Try

		Return dtiItemCheckOut

	End Function
#End Region

End Class
