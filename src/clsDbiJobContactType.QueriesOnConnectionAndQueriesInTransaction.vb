' Reads rows of the iJobContactType table on a caller-supplied SqlConnection into a typed dataset
' (clsDsiJobContactType), a typed table (clsDtiJobContactType) or a single typed row
' (clsDriJobContactType). Filtered overloads build the WHERE clause from the SqlParameter names
' themselves: each name, minus its '@', becomes a column, and the conditions are joined with AND.
' "Like" overloads compare String values with LIKE and other values with "=". Sort text cannot be
' sent as a parameter, so CheckJobContactTypeOrderBy checks it before it is concatenated. Every
' method rethrows ThreadAbortException unchanged and wraps any other failure in an
' ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJobContactType

#Region " GetDataSet "
Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
	Try
		'Create a parameter list
		Dim alParams As New List(Of String)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
		For Each spParam As SqlParameter In aspParams
			' The column name is taken from the parameter name, so each name must be "@" followed
			' by a real column of iJobContactType. The server rejects any other name when the
			' query runs.
			If Not spParam.ParameterName.StartsWith("@") Then
				Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
			End If
			' Only a value whose runtime type is String gets LIKE. Nothing, DBNull, Guid and
			' Boolean values all fall through to "=".
			If TypeOf (spParam.Value) Is String Then
				alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
			Else
				alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			End If
		Next
		' With no parameters no WHERE is added, and the whole table is read.
		If alParams.Count > 0 Then
			strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
		End If
		' Runs inside the Try, so a rejected sort order arrives wrapped in this method's
		' ApplicationException.
		CheckJobContactTypeOrderBy(strOrderBy)
		strSelect &= " ORDER BY " & strOrderBy

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
			' The caller's own parameter objects are attached to the command. Their names must
			' match the placeholders written into strSelect above.
			cmdToExecute.Parameters.AddRange(aspParams)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Dim dstData As New clsDsiJobContactType()
				' Fill is given the table name "iJobContactType", so the rows land in the
				' dataset's table of that name instead of a default "Table".
				daAdapter.Fill(dstData, "iJobContactType")
				Return dstData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		' The message says GetDataSet for this method as well, so searching logs by method name
		' will not find GetDataSetLikeSort.
		Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
''' <summary>
''' Selects by key. An unknown ID returns an empty dataset, not Nothing.
''' </summary>
Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal guidJobContactTypeID As Guid) As clsDsiJobContactType
	Try
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID"

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
			cmdToExecute.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Dim dstData As New clsDsiJobContactType()
				daAdapter.Fill(dstData, "iJobContactType")
				Return dstData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
''' <summary>
''' The sort is checked first and then applied to the rows that match the single ID.
''' </summary>
Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal guidJobContactTypeID As Guid) As clsDsiJobContactType
	Try
		CheckJobContactTypeOrderBy(strOrderBy)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID ORDER BY " & strOrderBy

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
			cmdToExecute.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Dim dstData As New clsDsiJobContactType()
				daAdapter.Fill(dstData, "iJobContactType")
				Return dstData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataSet: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
#End Region

#Region " GetRecord "
	''' <summary>
	''' Runs the same query as GetDataSet(scConnection, guid). Only the label in the error message
	''' differs.
	''' </summary>
	Friend Shared Function GetRecord( _
				ByVal scConnection As SqlConnection, _
				ByVal guidJobContactTypeID As Guid _
						) As clsDsiJobContactType
		Try
			Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID"

			Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
				cmdToExecute.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Dim dstData As New clsDsiJobContactType()
					daAdapter.Fill(dstData, "iJobContactType")
					Return dstData
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobContactType.GetRecord: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Every condition uses "=", even for strings, so "%" and "_" in a value are matched literally
	''' here. GetRecordLike is the overload that treats them as wildcards.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			'Create a parameter list
			Dim alParams As New List(Of String)
			Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If alParams.Count > 0 Then
				strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
				cmdToExecute.Parameters.AddRange(aspParams)

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Dim dstData As New clsDsiJobContactType()
					daAdapter.Fill(dstData, "iJobContactType")
					Return dstData
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobContactType.GetRecord: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Builds the same LIKE/= filter as GetDataSetLikeSort but has no ORDER BY, so row order is
	''' left to the server.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			'Create a parameter list
			Dim alParams As New List(Of String)
			Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				If TypeOf (spParam.Value) Is String Then
					alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If alParams.Count > 0 Then
				strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
			End If

			Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection)
				cmdToExecute.Parameters.AddRange(aspParams)

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Dim dstData As New clsDsiJobContactType()
					daAdapter.Fill(dstData, "iJobContactType")
					Return dstData
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobContactType.GetRecord: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
		End Try
	End Function
#End Region

#Region " GetDataRow "
''' <summary>
''' Reads the whole table and returns only its first row. Without ORDER BY, which row comes first is
''' not fixed. Returns Nothing for an empty table.
''' </summary>
Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDriJobContactType
	Dim driData As clsDriJobContactType = Nothing
	Try
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"

		' The transaction is set on the command because SqlClient refuses to run a command on a
		' connection with a pending local transaction unless the command carries it. Pass Nothing
		' when there is none.
		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				' The row returned below belongs to this table even though the Using block ends
				' before the method returns.
				Using dtData As New clsDtiJobContactType()
					daAdapter.Fill(dtData)
					If dtData.Rows.Count > 0 Then
						' The cast relies on the typed table creating clsDriJobContactType rows.
						' Rows after the first are dropped.
						driData = DirectCast(dtData.Rows(0), clsDriJobContactType)
					End If
				End Using
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
	' Stays Nothing when no row matched, so callers must test for Nothing before reading columns.
	Return driData
End Function
''' <summary>
''' Exact-match filter built as in GetRecord, run inside the given transaction. Only the first
''' matching row is returned.
''' </summary>
Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContactType
	Dim driData As clsDriJobContactType = Nothing
	Try
		'Create a parameter list
		Dim alParams As New List(Of String)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
		For Each spParam As SqlParameter In aspParams
			If Not spParam.ParameterName.StartsWith("@") Then
				Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
			End If
			' Strings are compared with "=", so wildcard characters get no special meaning.
			alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
		Next
		If alParams.Count > 0 Then
			strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
		End If

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			cmdToExecute.Parameters.AddRange(aspParams)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Using dtData As New clsDtiJobContactType()
					daAdapter.Fill(dtData)
					If dtData.Rows.Count > 0 Then
						driData = DirectCast(dtData.Rows(0), clsDriJobContactType)
					End If
				End Using
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
	Return driData
End Function
''' <summary>
''' LIKE/= filter as in GetRecordLike inside the transaction. With a pattern such as "A%", several
''' rows can match and only the first is kept.
''' </summary>
Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContactType
	Dim driData As clsDriJobContactType = Nothing
	Try
		'Create a parameter list
		Dim alParams As New List(Of String)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
		For Each spParam As SqlParameter In aspParams
			If Not spParam.ParameterName.StartsWith("@") Then
				Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
			End If
			If TypeOf (spParam.Value) Is String Then
				alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
			Else
				alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			End If
		Next
		If alParams.Count > 0 Then
			strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
		End If

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			cmdToExecute.Parameters.AddRange(aspParams)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Using dtData As New clsDtiJobContactType()
					daAdapter.Fill(dtData)
					If dtData.Rows.Count > 0 Then
						driData = DirectCast(dtData.Rows(0), clsDriJobContactType)
					End If
				End Using
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		' The label says GetDataRow for this method too.
		Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
	Return driData
End Function
	''' <summary>
	''' Key lookup inside the transaction. Returns Nothing for an unknown ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal guidJobContactTypeID As Guid) As clsDriJobContactType
		Dim driData As clsDriJobContactType = Nothing
		Try
			Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] WHERE [JobContactTypeID] = @JobContactTypeID"

			Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
				cmdToExecute.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)

				Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
					Using dtData As New clsDtiJobContactType()
						daAdapter.Fill(dtData)
						If dtData.Rows.Count > 0 Then
							driData = DirectCast(dtData.Rows(0), clsDriJobContactType)
						End If
					End Using
				End Using
			End Using
		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobContactType.GetDataRow: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
		End Try
		Return driData
	End Function
#End Region

#Region " GetDataTable "
''' <summary>
''' Returns every row of the table in server order. An empty table gives an empty
''' clsDtiJobContactType, never Nothing.
''' </summary>
Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobContactType
	Try
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				' This table is not in a Using block because it is returned to the caller, who
				' then owns it.
				Dim dtData As New clsDtiJobContactType()
				daAdapter.Fill(dtData)
				Return dtData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
''' <summary>
''' Checks the sort order, then reads the whole table in that order.
''' </summary>
Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiJobContactType
	Try
		CheckJobContactTypeOrderBy(strOrderBy)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType] ORDER BY " & strOrderBy

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Dim dtData As New clsDtiJobContactType()
				daAdapter.Fill(dtData)
				Return dtData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		' The message uses the GetDataTable label, not GetDataTableSort.
		Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
''' <summary>
''' Exact-match filter like GetRecord, run in the transaction, returning all matching rows.
''' </summary>
Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJobContactType
	Try
		'Create a parameter list
		Dim alParams As New List(Of String)
		Dim strSelect As String = "SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] FROM [iJobContactType]"
		For Each spParam As SqlParameter In aspParams
			If Not spParam.ParameterName.StartsWith("@") Then
				Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
			End If
			alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
		Next
		If alParams.Count > 0 Then
			strSelect &= " WHERE " & Join(alParams.ToArray, " AND ")
		End If

		Using cmdToExecute As SqlCommand = New SqlCommand(strSelect, scConnection, stTransaction)
			cmdToExecute.Parameters.AddRange(aspParams)

			Using daAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
				Dim dtData As New clsDtiJobContactType()
				daAdapter.Fill(dtData)
				Return dtData
			End Using
		End Using
	Catch ex As Threading.ThreadAbortException
		Throw
	Catch ex As Exception
		Throw New ApplicationException("clsDbiJobContactType.GetDataTable: Error retrieving data from table ""iJobContactType"": " & ex.Message, ex)
	End Try
End Function
#End Region

	'Accepts only the table's columns, each optionally followed by ASC or DESC
	Private Shared Sub CheckJobContactTypeOrderBy(ByVal strOrderBy As String)
		' Each comma-separated part is validated on its own. For example, "JobContactTypeIsActive
		' DESC, JobContactTypeID" passes both parts. A trailing comma leaves an empty part with
		' zero words, which is invalid.
		For Each strPart As String In Split(strOrderBy, ",")
			' Splitting on spaces and tabs while dropping empty entries lets extra whitespace
			' through. "  JobContactTypeID   ASC " becomes two words.
			Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
			' A part must be one word, or two words where the second is ASC or DESC in any case.
			' "JobContactTypeID DESC X" has three words and fails.
			Dim blnValid As Boolean = astrWords.Length = 1 OrElse (astrWords.Length = 2 AndAlso _
				(String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)))
			If blnValid Then
				' Brackets are stripped from both ends and the name is upper-cased, so
				' "[jobcontacttypeid]" and "JobContactTypeID" are both accepted.
				Select Case astrWords(0).Trim("["c, "]"c).ToUpperInvariant()
					' Leaving this case empty keeps blnValid True for the three known columns.
					Case "JOBCONTACTTYPEID", "JOBCONTACTTYPEDESCRIPTION", "JOBCONTACTTYPEISACTIVE"
					Case Else
						blnValid = False
				End Select
			End If
			If Not blnValid Then
				' Stops at the first bad part and reports the whole sort text, not just that part.
				Throw New ApplicationException("Invalid sort order: " & strOrderBy)
			End If
		Next
	End Sub

End Class
