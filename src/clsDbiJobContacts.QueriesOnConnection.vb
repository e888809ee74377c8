' Reads rows of the iJobContacts table over a connection the caller supplies and returns them
' either in a clsDtiJobContacts table or in a clsDsiJobContacts set whose table is named
' "iJobContacts". Rows are filtered in one of two ways. One is a single Guid bound to
' @JobContactsID. The other is a list of SqlParameters whose names, without the '@', become column
' names in an AND-joined WHERE clause; the Like variants switch string values to LIKE. Sort
' variants add an ORDER BY clause only after ValidatedJobContactsOrderBy has checked the caller's
' text against astrJobContactsOrderColumns. Every method wraps its failures, including
' sort-validation failures, in an ApplicationException that keeps the original as the inner
' exception.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobContacts

	''' <summary>
	''' Sort columns that ValidatedJobContactsOrderBy accepts; they match the SELECT lists below. A
	''' column added to the queries but not here can't be sorted on, because naming it makes the
	''' check throw.
	''' </summary>
	Private Shared ReadOnly astrJobContactsOrderColumns() As String = {"JobContactsID", "JobContactTypeID", "JobID", "JobContactName", "JobContactPhone", "JobContactMobile", "JobContactEmail", "JobContactIsActive"}

	''' <summary>
	''' Checks each comma-separated item for one column name, optionally wrapped in brackets, and at
	''' most one direction word. Example: "JobContactName DESC, [JobID]" splits into "JobContactName
	''' DESC", which has a valid column and direction, and " [JobID]", which becomes JobID once
	''' trimmed and unbracketed. An empty string yields one empty item with zero words, so it throws
	''' "Invalid sort expression".
	''' </summary>
	Private Shared Function ValidatedJobContactsOrderBy(ByVal strOrderBy As String) As String

		' A Nothing input goes through with no checks at all.
		If strOrderBy Is Nothing Then Return strOrderBy

		For Each strItem As String In strOrderBy.Split(","c)
			' Only spaces separate words, and RemoveEmptyEntries lets runs of spaces through. Any
			' third word, as in "JobID ASC x", makes the length test throw.
			Dim astrWords() As String = strItem.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
			If astrWords.Length < 1 OrElse astrWords.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			' TrimStart and TrimEnd strip every leading '[' and trailing ']', so "[JobID]" is
			' matched as JobID.
			Dim strColumn As String = astrWords(0).TrimStart("["c).TrimEnd("]"c)
			' Column names are matched without regard to case, so "jobid" is accepted.
			If Not Array.Exists(astrJobContactsOrderColumns, Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort column: " & strColumn)
			' The only direction words allowed are ASC and DESC, in any case.
			If astrWords.Length = 2 AndAlso Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)) Then Throw New ApplicationException("Invalid sort direction: " & astrWords(1))
		Next

		' The caller's text is returned exactly as given, not rebuilt from the matched names, so
		' its brackets, casing and spacing reach the SQL unchanged.
		Return strOrderBy

	End Function

	''' <summary>
	''' Builds a filtered, sorted query into a clsDtiJobContacts table. String-valued parameters are
	''' compared with LIKE, so the caller puts any wildcards in the value itself, for example "Sm%".
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			' Each parameter name becomes a column: "@JobID" gives "[JobID] = @JobID", so a name
			' must match a column in iJobContacts for the query to run.
			For Each spParam As SqlParameter In aspParams
				' The '@' check comes first because the placeholder written into the SQL is the
				' parameter name itself.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only a String value picks LIKE; values of any other type, including DBNull, get
				' "=".
				If TypeOf spParam.Value Is String Then
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			' With no parameters there is no WHERE clause, and every row is returned.
			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			' Validation runs inside the Try, so a bad sort expression arrives wrapped in the
			' outer ApplicationException.
			strSQL += " ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				' The caller's SqlParameter objects are attached as they are and supply values to
				' the placeholders of the same names built above.
				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dtiResult As New clsDtiJobContacts

					' Fill opens the connection if it is closed and closes it again afterwards; a
					' connection that is already open is left open.
					resDataAdapter.Fill(dtiResult)

					Return dtiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			' ThreadAbortException is rethrown unchanged so the general handler below doesn't wrap
			' it.
			Throw

			'~~

		Catch exError As Exception

			' The wrapped exception carries the inner error's message in its text and keeps the
			' original as InnerException.
			Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Returns the rows whose key equals the given Guid in a clsDtiJobContacts table; with no match
	''' the table is empty.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal guidJobContactsID As Guid) As clsDtiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

			Using resCommand As New SqlCommand(strSQL, scConnection)

				' AddWithValue infers the parameter type from the Guid value.
				resCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dtiResult As New clsDtiJobContacts

					resDataAdapter.Fill(dtiResult)

					Return dtiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Key lookup with a validated ORDER BY added to the query string before the command is
	''' created.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidJobContactsID As Guid) As clsDtiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dtiResult As New clsDtiJobContacts

					resDataAdapter.Fill(dtiResult)

					Return dtiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataTable: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Loads the whole table, unfiltered, into a clsDsiJobContacts set.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			Using resCommand As New SqlCommand(strSQL, scConnection)

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					' Rows are loaded into the set's table named "iJobContacts", the same name
					' every dataset method here uses.
					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Loads every row into the set, ordered by the validated sort expression.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Parameter-filtered load into the set. Every parameter is compared with "=", so string values
	''' must match exactly; compare GetDataSetLike.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' No parameters means no WHERE clause, so the whole table is loaded.
			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Equality filter as in GetDataSet, followed by a validated ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			' The sort is checked after the WHERE clause is built but before the command exists,
			' so a bad sort throws without touching the database.
			strSQL += " ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Same filter building as GetDataTableLikeSort, but the results go into the dataset's
	''' "iJobContacts" table.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' A String value gives LIKE, and any other type gives "=".
				If TypeOf spParam.Value Is String Then
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' LIKE filtering plus a validated ORDER BY, filled into the set.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			' The ORDER BY is appended after the WHERE clause, the order SQL requires.
			strSQL += " ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Key lookup that returns a set instead of a table; with no match the set's table has no rows.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidJobContactsID As Guid) As clsDsiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Key lookup with a validated sort, filled into the set.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidJobContactsID As Guid) As clsDsiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID ORDER BY " & ValidatedJobContactsOrderBy(strOrderBy)

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetDataSet: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Runs the same query as GetDataSet by key and returns the whole set. It doesn't check how
	''' many rows came back, so the caller has to handle zero rows.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal guidJobContactsID As Guid) As clsDsiJobContacts

		Try

			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts] WHERE [JobContactsID] = @JobContactsID"

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddWithValue("@JobContactsID", guidJobContactsID)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' Equality-filtered load like GetDataSet with parameters. The filter may match zero or many
	''' rows, and all of them are returned.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next

			' Without parameters this loads every row, even though the method is named for a
			' single record.
			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

	''' <summary>
	''' LIKE-filtered version of GetRecord: string values use LIKE and others use "=", and every
	''' matching row is returned in the set.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContacts

		Try

			Dim lstrParts As New List(Of String)
			Dim strSQL As String = "SELECT [JobContactsID], [JobContactTypeID], [JobID], [JobContactName], [JobContactPhone], [JobContactMobile], [JobContactEmail], [JobContactIsActive] FROM [iJobContacts]"

			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Whether LIKE or "=" is used depends on the value's runtime type, not on the
				' parameter's SqlDbType.
				If TypeOf spParam.Value Is String Then
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstrParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			If lstrParts.Count > 0 Then strSQL += " WHERE " & Join(lstrParts.ToArray, " AND ")

			Using resCommand As New SqlCommand(strSQL, scConnection)

				resCommand.Parameters.AddRange(aspParams)

				'~~

				Using resDataAdapter As New SqlDataAdapter(resCommand)

					Dim dsiResult As New clsDsiJobContacts

					resDataAdapter.Fill(dsiResult, "iJobContacts")

					Return dsiResult

				End Using

			End Using

		Catch exError As Threading.ThreadAbortException


			Throw

			'~~

		Catch exError As Exception

			Throw New ApplicationException("clsDbiJobContacts.GetRecord: Error retrieving data from table ""iJobContacts"": " & exError.Message, exError)

			'~~

		End Try

	End Function

End Class
