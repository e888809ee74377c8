' Reads rows of the [iAttachment] table by building one SELECT of [AttachmentID], [iTaskID] and
' [FileLocation] and filling the results through a SqlDataAdapter. Most overloads turn each
' SqlParameter's name into a WHERE condition on the column of the same name, join the conditions
' with AND, and then attach those same parameters to the command so that values travel apart from
' the SQL text. The Like variants compare string values with LIKE. GetRecord and GetRecordLike
' open and dispose their own connection from ApplicationVariables.gConnectionString, while every
' other method runs on a connection the caller passes in and keeps. Each method rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException that keeps
' the original as its inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiAttachment

#Region " clsDbiAttachment.Get* Methods "


	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				' A name without the leading @ is rejected before any SQL runs. Because this throw
				' sits inside the Try, the generic Catch below wraps it again, so the caller sees
				' the method prefix in front of this message.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim removes @ from both ends of the name to get the column, so "@iTaskID"
				' becomes "[iTaskID] = @iTaskID". The name must match a column of [iAttachment],
				' or the server rejects the query.
				lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			' This method owns the connection. The Using block disposes it on every exit,
			' including the Return inside the nested blocks.
			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					' The same parameter objects whose names built the WHERE text are attached
					' here, so every placeholder in the SQL has a matching value.
					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dtsSet As New clsDsiAttachment
						' The rows go into the table named "iAttachment" inside dtsSet. The set is
						' returned while still open, so the caller owns it from here.
						sdaAdapter.Fill(dtsSet, "iAttachment")
						Return dtsSet
					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrown as is, so a thread abort is never turned into an ApplicationException.
			Throw
		Catch ex As Exception
			' Every other failure, including the missing-@ check above, is wrapped with the method
			' name and keeps the original as its inner exception.
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' The choice depends on the runtime type of Value. A Guid, a number, Nothing or
				' DBNull.Value is not a String, so it gets "=".
				If TypeOf spParam.Value Is String Then
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scCommand As New SqlCommand(strSQL, scConnection)
					scCommand.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scCommand)
						Dim dtsSet As New clsDsiAttachment
						sdaAdapter.Fill(dtsSet, "iAttachment")
						Return dtsSet
					End Using

				End Using

				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Runs on the caller's connection without opening it. SqlDataAdapter.Fill opens a closed
	''' connection and closes it again, and leaves an already open one open. Returns the first row
	''' of the whole table, or Nothing when the table is empty. With no ORDER BY, which row comes
	''' first is up to the server.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriAttachment
		Dim drwReturn As clsDriAttachment = Nothing
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtiAttachment
						sdaAdapter.Fill(dtbTable)

						' Only the first row is kept and any further rows are dropped. An empty
						' result leaves drwReturn as Nothing, which is what the caller receives.
						If dtbTable.Rows.Count > 0 Then drwReturn = dtbTable.Rows(0)
					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		Return drwReturn
	End Function

	''' <summary>
	''' Filtered form of GetDataRow, using the same name-to-column equality conditions as GetRecord.
	''' It returns the first matching row, or Nothing when no row matches.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriAttachment
		Dim drwReturn As clsDriAttachment = Nothing
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				' The same @ check as in GetRecord. Its ApplicationException is caught and wrapped
				' again by the generic Catch below.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtiAttachment
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then drwReturn = dtbTable.Rows(0)
					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		Return drwReturn
	End Function

	''' <summary>
	''' Row form of the Like search. String values use LIKE and all other values use "=". Only the
	''' first match is returned, or Nothing when there is none.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriAttachment
		Dim drwReturn As clsDriAttachment = Nothing
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtiAttachment
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then drwReturn = dtbTable.Rows(0)
					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		Return drwReturn
	End Function

	''' <summary>
	''' Looks up a row by its [AttachmentID]. AddWithValue with a Guid sends the value as
	''' uniqueidentifier, so no caller-built parameters or name checks are involved. Returns Nothing
	''' when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidAttachmentID As Guid) As clsDriAttachment
		Dim drwReturn As clsDriAttachment = Nothing
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtbTable As New clsDtiAttachment
						sdaAdapter.Fill(dtbTable)

						If dtbTable.Rows.Count > 0 Then drwReturn = dtbTable.Rows(0)
					End Using

				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		Return drwReturn
	End Function

	''' <summary>
	''' Returns every row of [iAttachment] in a new table over the caller's connection. The table is
	''' not disposed here, because ownership passes to the caller.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' strOrderBy is placed verbatim after ORDER BY. For example, "[FileLocation] DESC" gives "...
	''' FROM [iAttachment] ORDER BY [FileLocation] DESC". An empty string leaves "ORDER BY " with
	''' nothing after it, which the server rejects, and that error reaches the caller wrapped in an
	''' ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Table form of the equality filter. It returns all matching rows instead of only the first,
	''' and an empty table when none match.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			' Appended after the WHERE clause because SQL requires ORDER BY to follow it. With no
			' parameters the text becomes "... FROM [iAttachment] ORDER BY " followed by
			' strOrderBy.
			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Table form of the Like search. Each string parameter becomes a LIKE condition and every
	''' other value an equality condition, all joined with AND.
	''' </summary>
	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment
		Try
			Dim lstConditions As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment]"

			For Each spParam As SqlParameter In aspParams

				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstConditions.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If

			Next

			If lstConditions.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)

			' Added only after the conditions are joined, so the sort always lands after any WHERE
			' clause.
			strSQL &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Table form of the ID lookup. It returns every row whose [AttachmentID] equals the given
	''' Guid, and an empty table rather than Nothing when none match.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidAttachmentID As Guid) As clsDtiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID"

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtbTable As New clsDtiAttachment
					sdaAdapter.Fill(dtbTable)
					Return dtbTable
				End Using

			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

#End Region


End Class
