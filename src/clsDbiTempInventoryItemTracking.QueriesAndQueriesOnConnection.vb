' Reads the iTempInventoryItemTracking table into the typed dataset
' clsDsiTempInventoryItemTracking, or into a single typed row for GetDataRow, always selecting the
' same three columns. The parameter-array methods build their WHERE clause from the SqlParameter
' names, one condition per parameter joined with AND, so each parameter's name is also the column
' it filters. The Like variants compare string values with LIKE, and the Sort variants append a
' caller-supplied ORDER BY. The dataset methods open and close their own connection from
' gConnectionString, while GetDataRow runs on a connection the caller passes in. Every failure
' except a thread abort is rethrown as an ApplicationException that names the method and the
' table.
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

#Region " Selects "

	''' <summary>
	''' Returns every row whose columns equal the given parameter values. With no arguments it
	''' returns the whole table. A call with a single Long argument binds to the Long overload below
	''' instead.
	''' </summary>
	Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			' Each parameter becomes one equality test on the column that carries its name without
			' the '@'.
			For Each pP As SqlParameter In aspParams

				' This exception is raised inside the Try, so the outer Catch wraps it again, and
				' the caller sees an ApplicationException whose message contains this text.
				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				' Trim removes '@' from both ends. For example, "@InventoryItemTrackingID" yields
				' "[InventoryItemTrackingID] = @InventoryItemTrackingID", so the parameter name
				' must match a real column name.
				lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)

			Next pP

			' Two parameters give "... WHERE [A-cond] AND [B-cond]". An empty list leaves the
			' statement unfiltered, so all rows come back.
			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			' The connection lives only for this call, and the Using block disposes it even when
			' Fill throws.
			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					' The caller's own SqlParameter objects are attached to this command, and
					' ADO.NET lets a parameter belong to only one command's collection at a time.
					' Callers therefore pass fresh instances for each call rather than reusing
					' ones already attached elsewhere.
					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						' Rows land in the dataset table named iTempInventoryItemTracking. When
						' nothing matches, that table is simply empty and the returned dataset is
						' still not Nothing.
						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				' Closing here is redundant with the End Using below, which also closes the
				' connection when disposing it.
				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			' The abort is rethrown unchanged so it is not wrapped in an ApplicationException like
			' other errors.
			Throw

		Catch ex As Exception

			' The original exception is kept as InnerException, so SQL error details stay
			' available to callers.
			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		' This line is reached only when the Try succeeded, so the dataset is always assigned
		' here.
		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Same filtering as the equality GetDataSet, plus an ORDER BY built from strOrderBy.
	''' strOrderBy is raw SQL text, such as "[InventoryItemTrackingID] DESC", and is not
	''' parameterised.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			' ORDER BY must follow the WHERE clause, so it is appended only after the conditions
			' are joined. An empty strOrderBy leaves a dangling "ORDER BY", which fails on
			' execution and surfaces as the wrapped ApplicationException.
			strSelect &= " ORDER BY " & strOrderBy

			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Like the equality GetDataSet, except that string-valued parameters are matched with LIKE, so
	''' wildcards such as '%' and '_' in the value take effect.
	''' </summary>
	Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				' The choice depends on the runtime type of Value. A String "1%" on
				' @TempInventoryItemTrackingSelected gives "[TempInventoryItemTrackingSelected]
				' LIKE @TempInventoryItemTrackingSelected", while a Long 5 on
				' @InventoryItemTrackingID gives "=". DBNull is not a String, so it takes "=", and
				' under SQL Server's default null handling "= NULL" matches no row.
				If TypeOf pP.Value Is String Then
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] LIKE " & pP.ParameterName)
				Else
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)
				End If

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Combines the LIKE-for-strings filtering of GetDataSetLike with the appended ORDER BY of
	''' GetDataSetSort.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				If TypeOf pP.Value Is String Then
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] LIKE " & pP.ParameterName)
				Else
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)
				End If

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			' As in GetDataSetSort, the sort text goes after the WHERE clause and reaches the
			' server exactly as passed.
			strSelect &= " ORDER BY " & strOrderBy

			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Fetches by primary value. The result holds zero or one row, depending on whether the ID
	''' exists, but it is still returned as a whole dataset.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal lngTempInventoryItemTrackingID As Long) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"
			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					' AddWithValue infers the SQL type from the Long argument, giving a bigint
					' parameter.
					cmSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' The filter is fixed to one TempInventoryItemTrackingID, so the ORDER BY only matters when
	''' several rows share that value. strOrderBy is still required and goes into the SQL verbatim.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngTempInventoryItemTrackingID As Long) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			' The ORDER BY is concatenated directly after the fixed WHERE clause, in the same
			' order the dynamic builders use.
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID" & " ORDER BY " & strOrderBy
			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Runs the same query as GetDataSet(Long). Only the method name in the error message differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal lngTempInventoryItemTrackingID As Long) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"
			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Runs the same equality-based, parameter-named filtering as GetDataSet(ParamArray). It
	''' returns every matching row, not just one, and an empty argument list returns the whole
	''' table.
	''' </summary>
	Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

	''' <summary>
	''' Runs the same LIKE-for-strings filtering as GetDataSetLike. It returns all matches in the
	''' dataset, not a single record.
	''' </summary>
	Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking

		Dim dsiTempInventoryItemTracking As clsDsiTempInventoryItemTracking

		Try

			Dim lstConditions As New List(Of String)
			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				If TypeOf pP.Value Is String Then
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] LIKE " & pP.ParameterName)
				Else
					lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)
				End If

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			Using cnConnection As New SqlConnection(gConnectionString)

				cnConnection.Open()

				Using cmSelect As New SqlCommand(strSelect, cnConnection)

					cmSelect.Parameters.AddRange(aspParams)

					Using daAdapter As New SqlDataAdapter(cmSelect)

						dsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()

						daAdapter.Fill(dsiTempInventoryItemTracking, "iTempInventoryItemTracking")

					End Using

				End Using

				cnConnection.Close()

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetRecord: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return dsiTempInventoryItemTracking

	End Function

#End Region

#Region " GetDataRow "

	''' <summary>
	''' Returns the first row of the unfiltered table as a typed row, or Nothing when the table is
	''' empty. Without ORDER BY, which row counts as first is up to the server.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking

		Dim driTempInventoryItemTracking As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

		Try

			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
			' The command uses the caller's connection, which this method neither opens, closes
			' nor disposes.
			Using cmSelect As New SqlCommand(strSelect, scConnection)

				Using daAdapter As New SqlDataAdapter(cmSelect)

					Using dtiTempInventoryItemTracking As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()

						' SqlDataAdapter.Fill opens a closed connection and closes it again
						' afterwards, and leaves an already open one open. The caller's connection
						' state is therefore unchanged after the call.
						daAdapter.Fill(dtiTempInventoryItemTracking)
						' With no rows, the variable keeps its initial Nothing, which is how
						' callers detect "not found".
						If dtiTempInventoryItemTracking.Rows.Count > 0 Then

							driTempInventoryItemTracking = dtiTempInventoryItemTracking.Rows(0)

						End If

					End Using

				End Using

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return driTempInventoryItemTracking

	End Function

	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking

		Dim driTempInventoryItemTracking As clsDbiTempInventoryItemTracking.clsDriTempInventoryItemTracking = Nothing

		Try

			Dim lstConditions As New List(Of String)

			Dim strSelect As String = "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

			For Each pP As SqlParameter In aspParams

				If Not pP.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pP.ParameterName)
				lstConditions.Add("[" & pP.ParameterName.Trim("@"c) & "] = " & pP.ParameterName)

			Next pP

			If lstConditions.Count > 0 Then strSelect = strSelect & " WHERE " & Join(lstConditions.ToArray, " AND ")

			Using cmSelect As New SqlCommand(strSelect, scConnection)

				' These are the caller's SqlParameter instances, as in the dataset methods, so the
				' same one-command-at-a-time rule applies.
				cmSelect.Parameters.AddRange(aspParams)

				Using daAdapter As New SqlDataAdapter(cmSelect)

					Using dtiTempInventoryItemTracking As New clsDbiTempInventoryItemTracking.clsDtiTempInventoryItemTracking()

						daAdapter.Fill(dtiTempInventoryItemTracking)
						If dtiTempInventoryItemTracking.Rows.Count > 0 Then

							' Later matches are discarded. Callers needing all of them use
							' GetDataSet or GetRecord instead.
							driTempInventoryItemTracking = dtiTempInventoryItemTracking.Rows(0)

						End If

					End Using

				End Using

			End Using

		Catch exThreadAbort As Threading.ThreadAbortException

			Throw

		Catch ex As Exception

			Throw New ApplicationException("clsDbiTempInventoryItemTracking.GetDataRow: Error retrieving data from table ""iTempInventoryItemTracking"": " & ex.Message, ex)

		End Try

		Return driTempInventoryItemTracking

	End Function

#End Region

End Class
