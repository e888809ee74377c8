' Reads rows of the iJob table through SqlClient and returns them as a clsDsiJob data set, a
' clsDtiJob table or a single clsDriJob row. Every query selects the same fixed column list. The
' variants narrow it by JobID, by a WHERE clause built from the names of caller-supplied
' SqlParameters, or order it by caller-supplied ORDER BY text that is first checked against a
' character whitelist. The first four methods run on the bare connection; the rest attach the
' given transaction, which only exists on an open connection. Each method rethrows
' ThreadAbortException as it is and wraps any other failure in an ApplicationException that keeps
' the original as its inner exception.
#If Not PocketPC Then
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJob

	''' <summary>
	''' Returns a data set holding the rows whose JobID equals lngJobID, sorted by strOrderBy,
	''' without a transaction.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobID As Long) As clsDsiJob
		Try
			' Allows only letters, digits, underscore, square brackets, dots, whitespace and
			' commas. For example, "[JobNo] DESC, JobID" passes, but any text containing a
			' semicolon, quote or parenthesis is rejected before SQL is built.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			' The sort text is concatenated rather than parameterised because SQL parameters
			' cannot stand in for column names, which is why the whitelist check above must run
			' first.
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
				' AddWithValue infers the SQL type from the Long argument, so @JobID is sent as
				' bigint.
				scCommand.Parameters.AddWithValue("@JobID", lngJobID)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dsi As New clsDsiJob()

					' Fill writes the result into the data set's table named "iJob", so callers
					' find the rows under that name.
					adapter.Fill(dsi, "iJob")

					Return dsi
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			' This catch comes before the general one so a thread abort propagates as itself
			' instead of being wrapped in an ApplicationException.
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Fetches the job with the given JobID into a new data set; the "iJob" table comes back with
	''' no rows when nothing matches.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobID As Long) As clsDsiJob
		Try
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
				scCommand.Parameters.AddWithValue("@JobID", lngJobID)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dsi As New clsDsiJob()

					adapter.Fill(dsi, "iJob")

					Return dsi
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJob
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				' The name serves both as the SQL placeholder and as the source of the column
				' name, so it must carry the leading @.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim strips @ characters from both ends, turning "@JobNo" into the bracketed
				' column name [JobNo].
				lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' The conditions are joined with AND, so a row must satisfy every parameter.
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
				' The caller's SqlParameter objects are attached as they are; a SqlParameter can
				' belong to only one command's collection at a time.
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dsi As New clsDsiJob()

					adapter.Fill(dsi, "iJob")

					Return dsi
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJob
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' The choice rests on the runtime type of Value. A DBNull, Nothing, number or
				' Boolean is not a String, so it gets an equality test.
				If TypeOf spParam.Value Is [String] Then
					lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dsi As New clsDsiJob()

					adapter.Fill(dsi, "iJob")

					Return dsi
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns the first row of the whole table, read within the given transaction, or Nothing when
	''' the table is empty. With no ORDER BY, the server decides which row comes first.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriJob
		Dim dri As clsDriJob = Nothing
		Try
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"
			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					' The row taken from this table is returned after the Using block ends.
					' Disposing a DataTable does not remove its rows, so the row keeps its values.
					Using dt As New clsDtiJob
						adapter.Fill(dt)
						' The cast relies on clsDtiJob producing clsDriJob rows. Only the first
						' row is kept, and any further matches are dropped.
						If dt.Rows.Count > 0 Then dri = DirectCast(dt.Rows(0), clsDriJob)
					End Using
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
		' Returning after the Try lets the Nothing set at the top come back when no row was found.
		Return dri
	End Function

	''' <summary>
	''' Applies the same @-name-to-column equality filter as GetRecord, inside the transaction, and
	''' returns only the first matching row or Nothing.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriJob
		Dim dri As clsDriJob = Nothing
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dt As New clsDtiJob
						adapter.Fill(dt)
						If dt.Rows.Count > 0 Then dri = DirectCast(dt.Rows(0), clsDriJob)
					End Using
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
		Return dri
	End Function

	''' <summary>
	''' Combines the LIKE-for-strings filter of GetRecordLike with the first-row-or-Nothing result
	''' of GetDataRow, inside the given transaction.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriJob
		Dim dri As clsDriJob = Nothing
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' String values get LIKE and all other values get "=", as in GetRecordLike.
				If TypeOf spParam.Value Is [String] Then
					lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dt As New clsDtiJob
						adapter.Fill(dt)
						If dt.Rows.Count > 0 Then dri = DirectCast(dt.Rows(0), clsDriJob)
					End Using
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
		Return dri
	End Function

	''' <summary>
	''' Looks up one job by JobID within the transaction and returns its row, or Nothing when no job
	''' has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngJobID As Long) As clsDriJob
		Dim dri As clsDriJob = Nothing
		Try
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				scCommand.Parameters.AddWithValue("@JobID", lngJobID)
				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Using dt As New clsDtiJob
						adapter.Fill(dt)
						If dt.Rows.Count > 0 Then dri = DirectCast(dt.Rows(0), clsDriJob)
					End Using
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
		Return dri
	End Function

	''' <summary>
	''' Loads the entire iJob table within the transaction into a new clsDtiJob that the caller then
	''' owns.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiJob
		Try
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dti As New clsDtiJob()

					adapter.Fill(dti)

					Return dti
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same as the unfiltered GetDataTable, but ordered by strOrderBy after the same whitelist
	''' check used in GetDataSetSort.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiJob
		Try
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] ORDER BY " & strOrderBy
			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dti As New clsDtiJob()

					adapter.Fill(dti)

					Return dti
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns every row matching all the @-named equality parameters within the transaction, or
	''' the whole table when none are passed.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiJob
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dti As New clsDtiJob()

					adapter.Fill(dti)

					Return dti
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiJob
		Try
			Dim lstBuiltWhereClause As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strCommand As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

			For Each spParam In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstBuiltWhereClause.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstBuiltWhereClause.Count > 0 Then strCommand &= " WHERE " & Join(lstBuiltWhereClause.ToArray, " AND ")
			' The sort text is checked after the WHERE clause is assembled but before any command
			' is created, so a rejected expression never reaches the server.
			If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\[\]\.\s,]*$") Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			strCommand &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlClient.SqlCommand(strCommand, scConnection, stTransaction)
				' Only the WHERE placeholders need parameters; the ORDER BY text is part of the
				' command string itself.
				scCommand.Parameters.AddRange(aspParams)

				Using adapter As New SqlClient.SqlDataAdapter(scCommand)
					Dim dti As New clsDtiJob()

					adapter.Fill(dti)

					Return dti
				End Using
			End Using
		Catch thr As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
		End Try
	End Function

End Class
#End If
