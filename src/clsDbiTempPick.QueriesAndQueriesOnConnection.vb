' Reads rows of the iTempPick table into typed containers: clsDsiTempPick data sets,
' clsDtiTempPick tables or single clsDriTempPick rows. Every query selects the same four columns.
' Filtered variants turn each SqlParameter's name, without its '@', into a column name, join the
' conditions with AND and bind the values as parameters; the Like variants use LIKE for string
' values. Data-set methods open their own connection from ApplicationVariables.gConnectionString,
' while DataRow and DataTable methods run on a connection the caller passes in. Failures other
' than a thread abort are rethrown as ApplicationException with the table named.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Imports CyrofenInventoryBusinessFramework


Partial Friend NotInheritable Class clsDbiTempPick

#Region "Methods"

	'*
	'* Read
	'*

	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

		'* Objects
		Dim sbSelect As List(Of String)

		' Builds the WHERE clause from the parameters, appends an ORDER BY checked by
		' CheckOrderBy, then fills a new data set. CheckOrderBy runs inside this Try, so an
		' invalid sort text comes out wrapped in the ApplicationException raised below.
		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			' With no ParamArray arguments the loop adds nothing, the WHERE is skipped and every
			' row is returned in the requested order.
			For Each pParam As SqlParameter In aspParams
				' The name does double duty: stripped of '@' it becomes the column, and in full it
				' is the placeholder. For example, "@TempPickQty" yields "[TempPickQty] =
				' @TempPickQty", so a name without '@' cannot serve as a placeholder.
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				' Trim removes '@' from both ends of the name, not only the start.
				sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
			Next

			If sbSelect.Count > 0 Then
				' For two parameters @TempPickID and @TempPickQty this appends " WHERE
				' [TempPickID] = @TempPickID AND [TempPickQty] = @TempPickQty".
				sSql &= " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* ORDER
			sSql += " ORDER BY " & CheckOrderBy(strOrderBy)

			'* Connect
			Using scmConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				' Opened before Fill so the adapter works on an open connection and leaves it open
				' for the Close below.
				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlCommand(sSql, scmConnection)
					' Values are bound here rather than pasted into the SQL text. Each placeholder
					' in the WHERE has a matching parameter because both come from the same array.
					scmCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetDataSetSort = New clsDsiTempPick
						' Fill writes into the table named "iTempPick" inside the typed data set.
						' A query with no matches leaves that table empty rather than returning
						' Nothing.
						sdaAdapter.Fill(GetDataSetSort, "iTempPick")

					End Using
				End Using

				' On an exception this line is skipped, and the Using block still disposes the
				' connection.
				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			' A thread abort is rethrown unchanged so it is not turned into an
			' ApplicationException by the handler below.
			Throw

		Catch excpError As Exception
			' The original exception is kept as InnerException, so SqlClient details and its stack
			' trace survive the rewrap.
			Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function


	''' <summary>
	''' Uses the same filter building as GetDataSetSort but has no ORDER BY, so row order is
	''' whatever the server returns. String-valued parameters match with LIKE.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				' The test is on the runtime Value. A String "12%" gives "[Col] LIKE @Col",
				' letting the caller's % and _ wildcards act, while an Integer 12 gives "[Col] =
				' @Col". A Nothing or DBNull value is not a String, so it takes the equality
				' branch.
				If TypeOf (pParam.Value) Is String Then
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
				Else
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
				End If
			Next

			If sbSelect.Count > 0 Then
				sSql &= " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* Connect
			Using scmConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetDataSetLike = New clsDsiTempPick
						sdaAdapter.Fill(GetDataSetLike, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	''' <summary>
	''' Combines the LIKE filtering of GetDataSetLike with the checked ORDER BY of GetDataSetSort.
	''' The WHERE is built before the ORDER BY, so the clauses appear in valid SQL order.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				If TypeOf (pParam.Value) Is String Then
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
				Else
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
				End If
			Next

			If sbSelect.Count > 0 Then
				sSql &= " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* ORDER
			sSql += " ORDER BY " & CheckOrderBy(strOrderBy)

			'* Connect
			Using scmConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetDataSetLikeSort = New clsDsiTempPick
						sdaAdapter.Fill(GetDataSetLikeSort, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	''' <summary>
	''' Fetches rows whose TempPickID equals the given value. An id with no row yields an empty
	''' "iTempPick" table.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngTempPickID As Long) As clsDsiTempPick

		Try

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] " & _
			"WHERE [TempPickID] = @TempPickID"

			'* Connect
			Using scmConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlClient.SqlCommand(sSql, scmConnection)
					' AddWithValue infers the SQL type from the Long argument, so the id is sent
					' as a bigint.
					scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetDataSet = New clsDsiTempPick
						sdaAdapter.Fill(GetDataSet, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function


	''' <summary>
	''' The sort text is checked while the SQL string is being built, before any connection is
	''' opened, so an invalid order fails without touching the database.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngTempPickID As Long) As clsDsiTempPick

		Try

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] " & _
			"WHERE [TempPickID] = @TempPickID ORDER BY " & CheckOrderBy(strOrderBy)

			'* Connect
			Using scmConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlClient.SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetDataSetSort = New clsDsiTempPick
						sdaAdapter.Fill(GetDataSetSort, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataSet: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	''' <summary>
	''' Runs the same id query as GetDataSet(Long) and returns the whole data set, not a single row.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngTempPickID As Long) As clsDsiTempPick

		Try

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] WHERE [TempPickID] = @TempPickID"

			'* Connect
			Using scmConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlClient.SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetRecord = New clsDsiTempPick
						sdaAdapter.Fill(GetRecord, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function


	''' <summary>
	''' An equality-only filtered fetch: the same WHERE building as GetDataSetSort, with no
	''' ordering.
	''' </summary>
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
			Next

			If sbSelect.Count > 0 Then
				sSql &= " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* Connect
			Using scmConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetRecord = New clsDsiTempPick
						sdaAdapter.Fill(GetRecord, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	''' <summary>
	''' The LIKE counterpart of GetRecord(ParamArray), with the same String-versus-other value rule
	''' as GetDataSetLike.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiTempPick

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				If TypeOf (pParam.Value) Is String Then
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
				Else
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
				End If
			Next

			If sbSelect.Count > 0 Then
				sSql &= " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* Connect
			Using scmConnection As New SqlConnection(ApplicationVariables.gConnectionString)

				scmConnection.Open()

				'* Initialize
				Using scmCommand As New SqlCommand(sSql, scmConnection)
					scmCommand.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlDataAdapter(scmCommand)

						'* Fill the DataSet.
						GetRecordLike = New clsDsiTempPick
						sdaAdapter.Fill(GetRecordLike, "iTempPick")

					End Using
				End Using

				scmConnection.Close()
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetRecord: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function
	'*
	'* DataRow
	'*


	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriTempPick

		' Starts as Nothing so the function returns Nothing when the query finds no rows.
		GetDataRow = Nothing

		' With no filter, this returns the first row of the whole table in whatever order the
		' server produces.
		Try


			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			'* Initialize
			Using scCommand As New SqlCommand(sSql, scConnection)
				' Runs on the caller's connection. SqlDataAdapter.Fill opens it if it is closed
				' and closes it again afterwards, and an already open connection stays open.
				' Disposing the connection is left to the caller.
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					' Loading into a typed clsDtiTempPick lets Rows(0) be cast to clsDriTempPick.
					' Only the first row is returned and any others are dropped.
					Using dtTempPick As New clsDtiTempPick

						'* Fill the DataSet.
						sdaAdapter.Fill(dtTempPick)

						'* Return
						If dtTempPick.Rows.Count > 0 Then GetDataRow = CType(dtTempPick.Rows(0), clsDriTempPick)

					End Using

				End Using
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	''' <summary>
	''' Uses the equality filter of the data-set methods, but runs on the caller's connection and
	''' reduces the result to the first matching row or Nothing.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempPick

		GetDataRow = Nothing

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
			Next

			If sbSelect.Count > 0 Then
				sSql += " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* Initialize
			Using scmCommand As New SqlCommand(sSql, scConnection)
				' Parameters must be attached before Fill so that every placeholder built into the
				' WHERE resolves.
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)

					Using dtTempPick As New clsDtiTempPick

						'* Fill the DataSet.
						sdaAdapter.Fill(dtTempPick)

						'* Return
						If dtTempPick.Rows.Count > 0 Then GetDataRow = CType(dtTempPick.Rows(0), clsDriTempPick)

					End Using

				End Using
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function
	''' <summary>
	''' The LIKE variant of GetDataRow. When a pattern matches several rows, the first in server
	''' order is returned.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTempPick

		GetDataRowLike = Nothing

		'* Objects
		Dim sbSelect As List(Of String)

		Try

			'* Verify
			sbSelect = New List(Of String)

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			For Each pParam As SqlParameter In aspParams
				If pParam.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParam.ParameterName)
				If TypeOf (pParam.Value) Is String Then
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] LIKE " & pParam.ParameterName)
				Else
					sbSelect.Add("[" & pParam.ParameterName.Trim("@"c) & "] = " & pParam.ParameterName)
				End If
			Next

			If sbSelect.Count > 0 Then
				sSql += " WHERE " & Join(sbSelect.ToArray(), " AND ")
			End If

			'* Initialize
			Using scmCommand As New SqlCommand(sSql, scConnection)
				scmCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)

					Using dtTempPick As New clsDtiTempPick

						'* Fill the DataSet.
						sdaAdapter.Fill(dtTempPick)

						'* Return
						If dtTempPick.Rows.Count > 0 Then GetDataRowLike = CType(dtTempPick.Rows(0), clsDriTempPick)

					End Using

				End Using
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function


	''' <summary>
	''' Looks up a row by id on the caller's connection and returns Nothing when no row has that
	''' TempPickID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngTempPickID As Long) As clsDriTempPick

		GetDataRow = Nothing

		Try

			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick] " & _
				"WHERE [TempPickID] = @TempPickID"

			'* Initialize
			Using scCommand As New SqlCommand(sSql, scConnection)
				' The parameter name here must match the @TempPickID placeholder in the SQL text
				' above.
				scCommand.Parameters.AddWithValue("@TempPickID", lngTempPickID)
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					Using dtTempPick As New clsDtiTempPick

						'* Fill the DataSet.
						sdaAdapter.Fill(dtTempPick)

						'* Return
						If dtTempPick.Rows.Count > 0 Then GetDataRow = CType(dtTempPick.Rows(0), clsDriTempPick)

					End Using

				End Using
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataRow: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function


	'*
	'* DataTable
	'*
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiTempPick

		' Returns every row of iTempPick in a new typed table. The caller's connection is not
		' disposed, so the caller keeps ownership of it.
		Try


			Dim sSql As String = "SELECT [TempPickID], [InventoryItemTrackingID], [TempPickQty], [TempBackOrderQty] FROM [iTempPick]"

			'* Initialize
			Using scCommand As New SqlCommand(sSql, scConnection)
				Using sdaAdapter As New SqlDataAdapter(scCommand)

					'* Fill the DataSet.
					GetDataTable = New clsDtiTempPick

					sdaAdapter.Fill(GetDataTable)

				End Using
			End Using

		Catch excpError As ThreadAbortException
			Throw

		Catch excpError As Exception
			Throw New ApplicationException("clsDbiTempPick.GetDataTable: Error retrieving data from table ""iTempPick"": " & _
			excpError.Message, excpError)

		End Try

	End Function

	'*
	'* Sort order check: column names with optional ASC / DESC only
	'*
	Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

		' Each comma-separated term is checked on its own. A term may have optional brackets, an
		' optional single dotted prefix and an optional ASC or DESC. For example, "TempPickQty
		' DESC, [TempPickID]" passes both terms, while "TempPickQty DESC NULLS" fails. A blank
		' term from a trailing comma also fails, because \w+ needs at least one word character.
		For Each strTerm As String In Split(strOrderBy, ",")
			' The match is case-insensitive, so "asc" and "Desc" are accepted. One failing term
			' rejects the whole text, and the message quotes the full input.
			If Not Regex.IsMatch(strTerm, "^\s*\[?\w+\]?(\.\[?\w+\]?)?(\s+(ASC|DESC))?\s*$", RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
		Next

		' The input is returned unchanged, so its spacing and brackets reach the SQL exactly as
		' given.
		Return strOrderBy

	End Function

#End Region

End Class
