' Reads rows of the xPriceView table into typed table, row and dataset objects through a set of
' shared query methods. Each method builds one SELECT over the same ten columns and may add a
' WHERE clause, built from the primary key or from caller SqlParameters, and an ORDER BY clause,
' which always passes through BuildOrderBy. It then opens a connection from
' ApplicationVariables.gConnectionString, fills the result with a SqlDataAdapter and returns it. A
' ThreadAbortException passes through unchanged. Any other failure, including a bad parameter name
' or sort text, is rethrown as an ApplicationException that keeps the original as its inner
' exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxPriceView


#Region " Data Access Methods "


	''' <summary>
	''' Fetches a single row of data from the database.
	''' </summary>
	''' <param name="guidPriceViewID">Input parameter: PriceViewID (GUID, Primary Key)</param>
	Friend Shared Function GetDataRow(guidPriceViewID As Guid) As clsDrxPriceView

		' Stays Nothing when no row matches, so callers of GetDataRow must test the result for
		' Nothing before using it.
		Dim drx As clsDrxPriceView = Nothing

		Try
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView] " &
				"WHERE [PriceViewID] = @PriceViewID"

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					' The key is sent as a typed parameter rather than being pasted into the SQL
					' text.
					cmd.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using da As New SqlDataAdapter(cmd)
						Using dtx As New clsDtxPriceView
							da.Fill(dtx)

							' Only the first row is kept; if the query ever returned more, the
							' rest would be dropped.
							If dtx.Rows.Count > 0 Then
								' The cast works only if clsDtxPriceView creates clsDrxPriceView
								' rows; any other row type raises an InvalidCastException, which
								' the general Catch below wraps.
								drx = DirectCast(CObj(dtx.Rows(0)), clsDrxPriceView)
							End If

						End Using
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrown as is so a thread abort is not turned into an ApplicationException by the
			' next Catch.
			Throw

		Catch ex As Exception
			' The message is prefixed with the method and table name, and the caught exception is
			' kept as InnerException so the original SQL error stays available.
			Throw New ApplicationException("clsDbxPriceView.GetDataRow: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		' Nothing here means "not found"; a database error never reaches this line because both
		' Catch blocks throw.
		Return drx

	End Function


	''' <summary>
	''' Fetches all of the records from the database.
	''' </summary>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTable() As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					Using da As New SqlDataAdapter(cmd)
						' The table is created only after the connection opens; if anything
						' earlier fails, the Catch throws, so Return is reached only after a
						' successful Fill.
						dtx = New clsDtxPriceView
						' An empty source table gives an empty clsDtxPriceView, not Nothing.
						da.Fill(dtx)
					End Using
				End Using
				' Close is explicit, but End Using would also release the connection if an
				' exception skipped this line.
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches all of the records in the table, sorting using the specified order-by.
	''' </summary>
	''' <param name="strOrderBy">ORDER BY clause to sort the recordset.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			' The sort text is rebuilt by BuildOrderBy from its fixed column list, so
			' "priceviewsale1 desc, [PrivilegeID]" becomes "[PriceViewSale1] DESC, [PrivilegeID]".
			' An empty or invalid sort raises an ArgumentException here, inside the Try, so
			' callers receive it wrapped in an ApplicationException.
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView] " &
				"ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches rows from the table that match the search criteria.
	''' </summary>
	''' <param name="aspParams">SqlParameter array - pairs column names with search values.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTable(ParamArray aspParams() As SqlParameter) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			Dim lstWhere As New List(Of String)

			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"


			' Each parameter becomes one equality test named after itself, so @PrivilegeID yields
			' "[PrivilegeID] = @PrivilegeID". The name is not checked against the column list, so
			' a name with no matching column fails only when SQL Server runs the query.
			For Each sqlParam As SqlParameter In aspParams
				' The name is used both as the placeholder and, without the "@", as the column
				' name, so a name without the prefix cannot be matched and is rejected before any
				' connection opens.
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				' Trim removes every "@" at either end, so "@PriceViewCost" gives the column
				' PriceViewCost.
				lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] = " & sqlParam.ParameterName)
			Next

			' With no parameters there is no WHERE clause, and the call returns the whole table,
			' the same as GetDataTable().
			If lstWhere.Count > 0 Then
				' The tests are joined with AND, so a row must satisfy every parameter to be
				' returned.
				strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			End If

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					' The caller's own parameter objects are attached to this command; SqlClient
					' rejects a SqlParameter that already belongs to another command's collection,
					' so each call needs parameter objects that no other command holds.
					cmd.Parameters.AddRange(aspParams)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches rows from the table that match the search criteria.
	''' </summary>
	''' <param name="aspParams">SqlParameter array - pairs column names with search values.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			Dim lstWhere As New List(Of String)

			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"


			' WHERE building is the same as in the unsorted parameter overload: one equality per
			' parameter, all joined with AND.
			For Each sqlParam As SqlParameter In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] = " & sqlParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			End If

			' ORDER BY must follow the WHERE clause, so it is appended only after the filter text
			' is complete.
			strSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)

			' If BuildOrderBy threw above, no connection is ever opened.
			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					cmd.Parameters.AddRange(aspParams)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches rows from the table that match the search criteria.
	''' </summary>
	''' <param name="aspParams">SqlParameter array - pairs column names with search values.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTableLike(ParamArray aspParams() As SqlParameter) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			Dim lstWhere As New List(Of String)

			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"


			For Each sqlParam As SqlParameter In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				' String values are compared with LIKE, so the caller supplies any wildcards: a
				' value of "A%" for @PrivilegeID gives "[PrivilegeID] LIKE @PrivilegeID" and
				' matches values starting with A. Non-string values such as a Guid or a decimal
				' use "=".
				If TypeOf sqlParam.Value Is String Then
					lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] LIKE " & sqlParam.ParameterName)
				Else
					lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			End If

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					cmd.Parameters.AddRange(aspParams)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches rows from the table that match the search criteria.
	''' </summary>
	''' <param name="aspParams">SqlParameter array - pairs column names with search values.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTableLikeSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			Dim lstWhere As New List(Of String)

			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"


			' Per parameter, the choice between LIKE and "=" follows the type of its Value, as in
			' GetDataTableLike, and all tests are joined with AND.
			For Each sqlParam As SqlParameter In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				If TypeOf sqlParam.Value Is String Then
					lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] LIKE " & sqlParam.ParameterName)
				Else
					lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] = " & sqlParam.ParameterName)
				End If
			Next

			If lstWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			End If

			' Sorting is appended after the filter, so an invalid sort throws only after the
			' parameter names have passed their check.
			strSelect &= " ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					cmd.Parameters.AddRange(aspParams)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches a single row from the table.
	''' </summary>
	''' <param name="guidPriceViewID">Input parameter: PriceViewID (GUID, Primary Key)</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTable(guidPriceViewID As Guid) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			' This overload returns a table holding the matching rows, which is empty rather than
			' Nothing when the key is not found, unlike GetDataRow.
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView] " &
				"WHERE [PriceViewID] = @PriceViewID"

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					' The same parameter name is used in the SQL text above, so the two must
					' change together.
					cmd.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches a single row from the table, sorting using the specified order-by.
	''' </summary>
	''' <param name="guidPriceViewID">Input parameter: PriceViewID (GUID, Primary Key)</param>
	''' <param name="strOrderBy">ORDER BY clause to sort the recordset.</param>
	''' <returns>clsDtxPriceView object.</returns>
	Friend Shared Function GetDataTableSort(strOrderBy As String, guidPriceViewID As Guid) As clsDtxPriceView

		Dim dtx As clsDtxPriceView

		Try
			' The sort text is checked by BuildOrderBy even though the key filter limits the
			' result, so an invalid sort still throws before any query runs.
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView] " &
				"WHERE [PriceViewID] = @PriceViewID " &
				"ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					cmd.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
					Using da As New SqlDataAdapter(cmd)
						dtx = New clsDtxPriceView
						da.Fill(dtx)
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dtx

	End Function


	''' <summary>
	''' Fetches all of the records from the table.
	''' </summary>
	''' <returns>clsDsxPriceView object containing a typed DataTable populated with the table data.</returns>
	Friend Shared Function GetDataSet() As clsDsxPriceView

		Dim dsx As clsDsxPriceView

		Try
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					Using da As New SqlDataAdapter(cmd)
						dsx = New clsDsxPriceView
						' Fill is given the table name "xPriceView", so rows go into the dataset's
						' table of that name; if clsDsxPriceView has no such table, the adapter
						' adds one.
						da.Fill(dsx, "xPriceView")
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dsx

	End Function


	''' <summary>
	''' Fetches all of the records from the table, sorting using the specified sort.
	''' </summary>
	''' <param name="strOrderBy">ORDER BY clause to sort the recordset.</param>
	''' <returns>clsDsxPriceView object containing a typed DataTable populated with the table data.</returns>
	Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsxPriceView

		Dim dsx As clsDsxPriceView

		Try
			' Same query as GetDataSet(), with the validated ORDER BY from BuildOrderBy appended.
			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView] " &
				"ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					Using da As New SqlDataAdapter(cmd)
						dsx = New clsDsxPriceView
						' Uses the same table name as GetDataSet so callers find the rows in the
						' same place in the dataset.
						da.Fill(dsx, "xPriceView")
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dsx

	End Function


	''' <summary>
	''' Fetches the records in the table that match the search criteria.
	''' </summary>
	''' <param name="aspParams">SqlParameter array - pairs column names with search values.</param>
	''' <returns>clsDsxPriceView object containing a typed DataTable populated with the table data.</returns>
	Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsxPriceView

		Dim dsx As clsDsxPriceView

		Try
			Dim lstWhere As New List(Of String)

			Dim strSelect As String =
				"SELECT " &
				"[PriceViewID], " &
				"[PrivilegeID], " &
				"[PriceViewCost], " &
				"[PriceViewAverage], " &
				"[PriceViewSale], " &
				"[PriceViewSale1], " &
				"[PriceViewSale2], " &
				"[PriceViewSale3], " &
				"[PriceViewSale4], " &
				"[PriceViewSale5] " &
				"FROM [xPriceView]"


			' Same equality filter as the parameter overload of GetDataTable; only the container
			' filled differs.
			For Each sqlParam As SqlParameter In aspParams
				If Not sqlParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sqlParam.ParameterName)
				End If

				lstWhere.Add("[" & sqlParam.ParameterName.Trim({"@"c}) & "] = " & sqlParam.ParameterName)
			Next

			If lstWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			End If

			Using cnx As New SqlConnection(ApplicationVariables.gConnectionString)
				cnx.Open()
				Using cmd As New SqlCommand(strSelect, cnx)
					cmd.Parameters.AddRange(aspParams)
					Using da As New SqlDataAdapter(cmd)
						dsx = New clsDsxPriceView
						' With no parameters this fills the dataset with the whole table, as
						' GetDataSet() does.
						da.Fill(dsx, "xPriceView")
					End Using
				End Using
				cnx.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw

		Catch ex As Exception
			Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)

		End Try

		Return dsx

	End Function


	''' <summary>
	''' Builds an ORDER BY list from the columns of the table, each with an optional ASC or DESC.
	''' </summary>
	Private Shared Function BuildOrderBy(strOrderBy As String) As String

		' The allow-list of sortable columns; the output always takes the column text from this
		' array, never from the caller's input.
		Dim astrColumns() As String = {"PriceViewID", "PrivilegeID", "PriceViewCost", "PriceViewAverage", "PriceViewSale",
			"PriceViewSale1", "PriceViewSale2", "PriceViewSale3", "PriceViewSale4", "PriceViewSale5"}
		Dim lstTerms As New List(Of String)

		' Nothing is treated as an empty string, which splits into one empty term that fails the
		' length check below. An empty sort, or one with a trailing comma such as "PrivilegeID,",
		' always raises an ArgumentException.
		For Each strTerm As String In If(strOrderBy, String.Empty).Split(","c)
			' Each comma-separated term is split on spaces, tabs and line breaks, so
			' "PriceViewCost   desc" gives two parts and "PriceViewCost desc x" gives three, which
			' is rejected.
			Dim astrParts() As String = strTerm.Trim().Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
				Throw New ArgumentException("Invalid ORDER BY clause: " & strOrderBy)
			End If

			Dim strColumn As String = astrParts(0)
			' One pair of enclosing brackets is optional: "[PriceViewSale2]" becomes
			' "PriceViewSale2". "[]" becomes an empty name and fails the lookup below.
			If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
				strColumn = strColumn.Substring(1, strColumn.Length - 2)
			End If

			' The match ignores case, so "priceviewsale" finds "PriceViewSale".
			Dim strMatch As String = Array.Find(astrColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
			If strMatch Is Nothing Then
				Throw New ArgumentException("Invalid ORDER BY column: " & astrParts(0))
			End If

			' The column is written with the array's spelling and brackets, so "privilegeid" is
			' emitted as "[PrivilegeID]".
			Dim strOut As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				' Only ASC or DESC, in any case, is accepted as the second word; it is written in
				' upper case, so "desc" becomes "DESC".
				If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strOut &= " " & astrParts(1).ToUpperInvariant()
				Else
					Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1))
				End If
			End If

			lstTerms.Add(strOut)
		Next

		' Terms are rejoined in their input order: "privilegeid, [priceviewcost] desc" returns
		' "[PrivilegeID], [PriceViewCost] DESC".
		Return String.Join(", ", lstTerms.ToArray())

	End Function


#End Region


End Class
