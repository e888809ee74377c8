' Loads rows of the iAttachment table (AttachmentID, iTaskID, FileLocation) into typed containers:
' a clsDtiAttachment table, a clsDsiAttachment dataset, or a single clsDriAttachment row. Each
' query method builds SELECT text, attaches SqlParameters and lets a SqlDataAdapter run it on the
' caller's connection, so the caller owns the connection's lifetime. Filters come from a Guid key
' or from a ParamArray whose parameter names also serve as column names. The Sort variants first
' pass the caller's ORDER BY text through IsSafeOrderBy, and only the GetDataRow methods bind the
' command to a caller-supplied transaction.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Friend NotInheritable Class clsDbiAttachment

	''' <summary>
	''' Checks the ORDER BY text that the Sort methods paste straight into SQL, since a sort
	''' expression cannot be sent as a parameter. Only word characters, square brackets, whitespace,
	''' commas and dots pass. For example "[iTaskID] DESC, [FileLocation]" is accepted, while text
	''' containing a quote, semicolon, parenthesis or hyphen is rejected.
	''' </summary>
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' Nothing is accepted without matching. The empty string also passes, because the pattern
		' uses * and so matches zero characters.
		If strOrderBy Is Nothing Then Return True
		Return Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$")
	End Function

#Region "	GetDataTable() "

	''' <summary>
	''' Returns the typed DataTable itself rather than a dataset, holding the rows whose
	''' AttachmentID equals the given Guid, sorted by strOrderBy.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidAttachmentID As System.Guid) As clsDtiAttachment
		Try
			' This throw sits inside the Try, so callers receive it wrapped by the generic handler
			' below, with this message on the inner exception.
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment] " & _
				 "WHERE [AttachmentID] = @AttachmentID " & _
				 "ORDER BY " & strOrderBy
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Guid, so the key is sent as a
				' uniqueidentifier.
				cmSELECT.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dtAttachment As New clsDtiAttachment
					' Fill opens the connection if it is closed and closes it again afterwards. A
					' connection that was already open is left open.
					daAttachment.Fill(dtAttachment)
					Return dtAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			' ThreadAbortException is caught first so that it propagates as itself instead of
			' being wrapped by the handler below.
			Throw
		Catch ex As Exception
			' Every other failure, including SQL and connection errors, is rethrown as
			' ApplicationException with the original kept as InnerException.
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "	GetDataSet() "

	''' <summary>
	''' Unfiltered load of every row in the table.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					' Passing "iAttachment" sends the rows into the dataset table of that name.
					' Without it, Fill would target a table named "Table".
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Same as the unfiltered GetDataSet, plus a validated sort.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiAttachment
		Try
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment] " & _
				 "ORDER BY " & strOrderBy
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Builds an equality filter from the parameters, each parameter name standing for the column
	''' it compares.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			' For example, @iTaskID = 5 and @FileLocation = "a.txt" give "WHERE [iTaskID] =
			' @iTaskID AND [FileLocation] = @FileLocation". Each name must therefore match a
			' column of iAttachment.
			For Each spParam As SqlParameter In aspParams
				' A name without the leading @ would leave the placeholder and the parameter
				' mismatched, so it is rejected before any SQL is sent.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Trim strips @ from both ends of the name, turning "@iTaskID" into the column
				' name iTaskID.
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' With zero parameters no WHERE is added and every row is returned.
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				' The caller's SqlParameter objects are attached as they are. SqlClient refuses a
				' parameter that already belongs to another command's collection, so each call
				' needs fresh parameter objects.
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Equality filter as in GetDataSet(connection, params), followed by a validated sort.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			' ORDER BY is appended only after the optional WHERE, which keeps the clauses in the
			' order SQL requires.
			strSQL &= " ORDER BY " & strOrderBy
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Like the equality filter, but string values are matched with LIKE.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' A String value gets LIKE, so the caller supplies any wildcards. For example
				' @FileLocation = "%.pdf" matches every path ending in .pdf. A value of Nothing,
				' DBNull or any non-string type falls through to "=".
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' LIKE filter as in GetDataSetLike, followed by a validated ORDER BY.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					' A string containing no % or _ wildcard behaves as an equality test here.
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			strSQL &= " ORDER BY " & strOrderBy
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Loads the rows whose AttachmentID equals the given Guid.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment] " & _
				 "WHERE [AttachmentID] = @AttachmentID"
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Key lookup as above, with the validated sort expression appended after the WHERE clause.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment
		Try
			If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment] " & _
				 "WHERE [AttachmentID] = @AttachmentID " & _
				 "ORDER BY " & strOrderBy
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "	GetRecord() "

	''' <summary>
	''' Runs the same key query as GetDataSet(connection, Guid). Only the method name in the error
	''' message differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment] " & _
				 "WHERE [AttachmentID] = @AttachmentID"
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Equality filter built from parameter names, as in GetDataSet(connection, params).
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Uses the LIKE-for-strings rule of GetDataSetLike and returns the whole result set, not just
	''' one row.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiAttachment
		Try
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				If TypeOf spParam.Value Is String Then
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Dim dsAttachment As New clsDsiAttachment
					daAttachment.Fill(dsAttachment, "iAttachment")
					Return dsAttachment
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
	End Function

#End Region

#Region "	GetDataRow() "

	''' <summary>
	''' Returns the first row of the whole table, or Nothing if the table is empty. With no ORDER
	''' BY, the server decides which row comes first.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriAttachment
		Dim driAttachment As clsDriAttachment = Nothing
		Try
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			' The transaction is attached because SqlClient refuses to run a command on a
			' connection with a pending local transaction unless the command is enlisted in it.
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Using dtAttachment As New clsDtiAttachment
						daAttachment.Fill(dtAttachment)
						' Rows(0) is cast to the typed row class. The variable stays Nothing when
						' the query returns no rows.
						If (dtAttachment.Rows.Count > 0) Then driAttachment = CType(dtAttachment.Rows(0), clsDriAttachment)
					End Using
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		' The return sits after the Try, so an empty result reaches the caller as Nothing rather
		' than an exception.
		Return driAttachment
	End Function

	''' <summary>
	''' Equality filter built from parameter names, run inside the caller's transaction. Only the
	''' first matching row is returned.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriAttachment
		Dim driAttachment As clsDriAttachment = Nothing
		Try
			Dim lstWhere As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
				 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' No parameters means no WHERE, so the first row of the whole table comes back.
			If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
			Using cmSELECT As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmSELECT.Parameters.AddRange(aspParams)
				Using daAttachment As New SqlClient.SqlDataAdapter(cmSELECT)
					Using dtAttachment As New clsDtiAttachment
						daAttachment.Fill(dtAttachment)
						' Only the first matching row is kept. Any further matches are discarded,
						' so callers that need exactly one row should filter on a unique column.
						If (dtAttachment.Rows.Count > 0) Then driAttachment = CType(dtAttachment.Rows(0), clsDriAttachment)
					End Using
				End Using
			End Using
		Catch exThread As ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try
		Return driAttachment
	End Function

#End Region

End Class
