' Shared data-access routines for the iAttachment table, covering updates of one row by
' AttachmentID and reads of rows or whole tables. Updates come in three shapes: explicit values, a
' typed row, or a caller-chosen column list built from SqlParameter names. Each shape has a
' variant that runs inside the caller's transaction. Updates run on the connection the caller
' passes in, while every read opens and closes its own connection from
' ApplicationVariables.gConnectionString. Filters are built from the parameter names themselves,
' and sort expressions are checked against a fixed column list before they reach the SQL. Every
' method passes ThreadAbortException through unchanged and wraps any other failure in an
' ApplicationException whose message starts with the method name, keeping the original as the
' inner exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiAttachment


#Region "Update"

	''' <summary>
	''' Updates a record in the "iAttachment" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal guidAttachmentID As Guid, _
	 ByVal guidiTaskID As Guid?, _
	 ByVal strFileLocation As String _
	)
		
		Try
			
			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET [iTaskID] = @iTaskID, [FileLocation] = @FileLocation " & _
			 "WHERE [AttachmentID] = @AttachmentID"

			' The command runs on the caller's connection, which must already be open;
			' ExecuteNonQuery does not open it.
			Using cmSqlCommand As New SqlCommand(strSql, scConnection)
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = guidAttachmentID
				' A parameter whose Value is Nothing counts as not supplied and makes the
				' statement fail, so a missing task ID is sent as DBNull to write SQL NULL.
				If guidiTaskID Is Nothing Then
					cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					' Boxing a Guid? that has a value stores a plain Guid, which matches the
					' UniqueIdentifier type.
					cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
				End If
				If strFileLocation Is Nothing Then
					cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = strFileLocation
				End If
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Rethrowing the abort unchanged keeps its type for callers instead of hiding it
			' inside the ApplicationException below.
			Throw
		Catch ex As Exception
			' The driver's message is copied into the new message and ex is kept as the inner
			' exception, so callers see both the context and the original error.
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iAttachment" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal drRow As clsDriAttachment _
	)

		Try
			
			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET [iTaskID] = @iTaskID, [FileLocation] = @FileLocation " & _
			 "WHERE [AttachmentID] = @AttachmentID"

			Using cmSqlCommand As New SqlCommand(strSql, scConnection)
				' Values are read straight from the typed row, so a DBNull stored in the row goes
				' through as SQL NULL without the Nothing checks the explicit-value overload
				' needs.
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = drRow("AttachmentID") 
				cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = drRow("iTaskID") 
				cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = drRow("FileLocation") 
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iAttachment" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal guidAttachmentID As Guid, _
	 ParamArray aspParams() As SqlParameter _
	)

		' Collects one "[column] = @column" fragment per parameter for the SET clause.
		Dim alsFields As New List(Of String)

		Try
			For Each spParam As SqlParameter In aspParams
				' The column name is derived from the parameter name, so every parameter must
				' start with @; one bad name aborts the whole update before any SQL is built.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' For example, a parameter named "@FileLocation" adds "[FileLocation] =
					' @FileLocation", and a second one named "@iTaskID" makes the clause
					' "[FileLocation] = @FileLocation, [iTaskID] = @iTaskID".
					alsFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET " & String.Join(", ", alsFields.ToArray) & _
			 " WHERE [AttachmentID] = @AttachmentID"

			Using cmSqlCommand As New SqlCommand(strSql, scConnection)
				' AttachmentID comes from its own argument and is used only in the WHERE clause,
				' separate from the caller's SET parameters.
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = guidAttachmentID
				' The caller's own SqlParameter objects are attached to this command, and their
				' values and types are sent exactly as the caller set them.
				cmSqlCommand.Parameters.AddRange(aspParams)
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region "Update within Transaction"

	''' <summary>
	''' Updates a record in the "iAttachment" table within an existing transaction.
	''' </summary>
	''' <remarks>NOTE: The existing transaction must be committed before returning to the user interface.</remarks>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal guidAttachmentID As Guid, _
	 ByVal guidiTaskID As Guid?, _
	 ByVal strFileLocation As String _
	)

		Try

			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET [iTaskID] = @iTaskID, [FileLocation] = @FileLocation " & _
			 "WHERE [AttachmentID] = @AttachmentID"

			' On a connection with a pending local transaction, a command must be bound to that
			' transaction or execution throws, so the transaction is passed to the constructor
			' here.
			Using cmSqlCommand As New SqlCommand(strSql, scConnection, stTransaction)
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = guidAttachmentID
				If guidiTaskID Is Nothing Then
					cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = DBNull.Value
				Else
					cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = guidiTaskID
				End If
				If strFileLocation Is Nothing Then
					cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = strFileLocation
				End If
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iAttachment" table within an existing transaction.
	''' </summary>
	''' <remarks>NOTE: The existing transaction must be committed before returning to the user interface.</remarks>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal drRow As clsDriAttachment _
	)

		Try
			
			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET [iTaskID] = @iTaskID, [FileLocation] = @FileLocation " & _
			 "WHERE [AttachmentID] = @AttachmentID"

			' This is bound to the caller's transaction for the same reason as the explicit-value
			' overload; committing or rolling back is left to the caller.
			Using cmSqlCommand As New SqlCommand(strSql, scConnection, stTransaction)
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = drRow("AttachmentID") 
				cmSqlCommand.Parameters.Add("@iTaskID", SqlDbType.UniqueIdentifier).Value = drRow("iTaskID") 
				cmSqlCommand.Parameters.Add("@FileLocation", SqlDbType.NVarChar).Value = drRow("FileLocation") 
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "iAttachment" table within an existing transaction.
	''' </summary>
	''' <remarks>NOTE: The existing transaction must be committed before returning to the user interface.</remarks>
	Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
	 ByVal stTransaction As SqlTransaction, _
	 ByVal guidAttachmentID As Guid, _
	 ParamArray aspParams() As SqlParameter _
	)

		Dim alsFields As New List(Of String)

		Try
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' This follows the same name-to-column rule as the non-transaction overload,
					' so "@iTaskID" becomes "[iTaskID] = @iTaskID".
					alsFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
				End If
			Next

			Dim strSql As String = "UPDATE [iAttachment] " & _
			 "SET " & String.Join(", ", alsFields.ToArray) & _
			 " WHERE [AttachmentID] = @AttachmentID"

			' Only the transaction binding differs from the non-transaction list overload.
			Using cmSqlCommand As New SqlCommand(strSql, scConnection, stTransaction)
				cmSqlCommand.Parameters.Add("@AttachmentID", SqlDbType.UniqueIdentifier).Value = guidAttachmentID
				cmSqlCommand.Parameters.AddRange(aspParams)
				cmSqlCommand.ExecuteNonQuery()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.Update: Error updating record in table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Sub

#End Region

#Region "Get Data Row"

	''' <summary>
	''' With no filter or ORDER BY, this returns whichever row the server yields first, or Nothing
	''' if the table is empty.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDriAttachment
		Dim drRow As clsDriAttachment = Nothing

		Try
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"

			' Each read uses its own connection, and Using closes it even when Fill throws, so the
			' explicit Close only matters on the normal path.
			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						Using dtDataTable As New clsDtiAttachment
							daDataAdapter.Fill(dtDataTable)
							If dtDataTable.Rows.Count > 0 Then
								' The row is cast to the typed row class and still refers to this
								' table after the Using block ends.
								drRow = dtDataTable.Rows(0)
							End If
						End Using
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return drRow
	End Function

	''' <summary>
	''' Each parameter becomes an equality test, and the tests are ANDed together. With no
	''' parameters, this behaves like the unfiltered overload.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriAttachment
		Dim drRow As clsDriAttachment = Nothing

		Try
			Dim alsWhere As New List(Of String)
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' Trim removes @ from both ends of the name, so "@iTaskID" yields column
					' "[iTaskID]".
					alsWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
				End If
			Next

			If alsWhere.Count > 0 Then
				' For example, @iTaskID and @FileLocation give "WHERE [iTaskID] = @iTaskID AND
				' [FileLocation] = @FileLocation". Under SQL equality, a DBNull value matches no
				' rows, including rows where the column is NULL.
				strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
			End If

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					' The parameters are added after the SQL is built, and their names match the
					' placeholders in the WHERE text.
					cmSqlCommand.Parameters.AddRange(aspParams)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						Using dtDataTable As New clsDtiAttachment
							daDataAdapter.Fill(dtDataTable)
							If dtDataTable.Rows.Count > 0 Then
								drRow = dtDataTable.Rows(0)
							End If
						End Using
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return drRow
	End Function

	''' <summary>
	''' Like the parameter overload of GetDataRow, except that string values are compared with LIKE,
	''' so callers supply their own wildcards.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriAttachment
		Dim drRow As clsDriAttachment = Nothing

		Try
			Dim alsWhere As New List(Of String)
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' The test looks at the parameter's Value, not its SqlDbType. DBNull, Nothing
					' or a Guid therefore falls back to equality.
					If TypeOf (spParam.Value) Is String Then
						' For example, "@FileLocation" with Value "%.pdf" adds "[FileLocation]
						' LIKE @FileLocation", matching any location ending in .pdf.
						alsWhere.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
					Else
						alsWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
					End If
				End If
			Next

			If alsWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
			End If

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					cmSqlCommand.Parameters.AddRange(aspParams)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						Using dtDataTable As New clsDtiAttachment
							daDataAdapter.Fill(dtDataTable)
							If dtDataTable.Rows.Count > 0 Then
								drRow = dtDataTable.Rows(0)
							End If
						End Using
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return drRow
	End Function

	''' <summary>
	''' This looks up the row by its key. Nothing is returned when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidAttachmentID As Guid) As clsDriAttachment
		Dim drRow As clsDriAttachment = Nothing

		Try
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment] WHERE [AttachmentID] = @AttachmentID"

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					' AddWithValue infers UniqueIdentifier from the Guid value, so no explicit
					' type is needed.
					cmSqlCommand.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						Using dtDataTable As New clsDtiAttachment
							daDataAdapter.Fill(dtDataTable)
							If dtDataTable.Rows.Count > 0 Then
								drRow = dtDataTable.Rows(0)
							End If
						End Using
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataRow: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return drRow
	End Function

#End Region

#Region "Get Data Table"

	''' <summary>
	''' Returns every row in server order. An empty table comes back as an empty typed table, never
	''' Nothing.
	''' </summary>
	Friend Shared Function GetDataTable() As clsDtiAttachment 
		Dim dtDataTable As clsDtiAttachment

		Try
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						' The table is not in a Using block because ownership passes to the
						' caller. Any failure before this point is rethrown, so an unassigned
						' value is never returned.
						dtDataTable = New clsDtiAttachment
						daDataAdapter.Fill(dtDataTable)
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return dtDataTable
	End Function

	''' <summary>
	''' Returns a data table containing multiple records from the "iAttachment" table.
	''' </summary>
	''' <param name="strOrderBy">The name of the field to sort by.</param>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiAttachment 
		' Only the column names and directions that BuildAttachmentOrderBy accepts can reach the
		' ORDER BY clause.
		Dim dtDataTable As clsDtiAttachment

		Try
			' An invalid sort expression throws ArgumentException here, inside the Try, so callers
			' receive it wrapped in the ApplicationException below before any connection is
			' opened.
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment] ORDER BY " & BuildAttachmentOrderBy(strOrderBy)

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						dtDataTable = New clsDtiAttachment
						daDataAdapter.Fill(dtDataTable)
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return dtDataTable
	End Function

	''' <summary>
	''' This builds the same ANDed equality filter as the parameter overload of GetDataRow, but
	''' returns all matching rows instead of the first.
	''' </summary>
	Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment 
		Dim dtDataTable As clsDtiAttachment

		Try
			Dim alsWhere As New List(Of String)
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					' The name-to-column mapping here is the same as in the other filter methods.
					alsWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
				End If
			Next

			If alsWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
			End If

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					cmSqlCommand.Parameters.AddRange(aspParams)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						dtDataTable = New clsDtiAttachment
						daDataAdapter.Fill(dtDataTable)
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return dtDataTable
	End Function

	''' <summary>
	''' Returns a data table containing multiple records from the "iAttachment" table.
	''' </summary>
	''' <param name="strOrderBy">The name of the field (and direction) to sort by.</param>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiAttachment 
		Dim dtDataTable As clsDtiAttachment

		Try
			Dim alsWhere As New List(Of String)
			Dim strSelect As String = "SELECT [AttachmentID], [iTaskID], [FileLocation] " & _
			 "FROM [iAttachment]"
			For Each spParam As SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				Else
					alsWhere.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
				End If
			Next
			If alsWhere.Count > 0 Then
				strSelect &= " WHERE " & Join(alsWhere.ToArray, " AND ")
			End If
			' ORDER BY is appended after the optional WHERE clause, as SQL requires, and the sort
			' text is validated before the connection is opened.
			strSelect &= " ORDER BY " & BuildAttachmentOrderBy(strOrderBy)

			Using cnConnection As New SqlConnection(ApplicationVariables.gConnectionString)
				cnConnection.Open()
				Using cmSqlCommand As New SqlCommand(strSelect, cnConnection)
					' Only the filter parameters are bound here; the sort expression is plain SQL
					' text.
					cmSqlCommand.Parameters.AddRange(aspParams)
					Using daDataAdapter As New SqlDataAdapter(cmSqlCommand)
						dtDataTable = New clsDtiAttachment
						daDataAdapter.Fill(dtDataTable)
					End Using
				End Using
				cnConnection.Close()
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

		Return dtDataTable
	End Function

	''' <summary>
	''' These are the only columns allowed in a sort, matched without regard to case. The emitted
	''' SQL uses this array's spelling.
	''' </summary>
	Private Shared ReadOnly astrAttachmentSortFields() As String = {"AttachmentID", "iTaskID", "FileLocation"}

	''' <summary>
	''' Turns a comma-separated sort list into safe ORDER BY text. For example, " filelocation desc,
	''' [iTaskID]" splits into "filelocation desc" and "[iTaskID]", giving "[FileLocation] DESC,
	''' [iTaskID]".
	''' </summary>
	Private Shared Function BuildAttachmentOrderBy(ByVal strOrderBy As String) As String
		' Null, empty or whitespace-only input is rejected because ORDER BY needs at least one
		' column.
		If String.IsNullOrWhiteSpace(strOrderBy) Then
			Throw New ArgumentException("Sort field missing.", "strOrderBy")
		End If
		Dim alsTerms As New List(Of String)
		' Empty pieces are not skipped, so a trailing comma such as "iTaskID," produces an empty
		' term that is rejected below.
		For Each strTerm As String In strOrderBy.Split(","c)
			' Splitting on spaces, tabs and line breaks with RemoveEmptyEntries lets extra
			' whitespace between a column and its direction pass.
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' Each term must be a column optionally followed by one direction. Zero tokens or
			' three or more, such as "iTaskID DESC X", are rejected.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy, "strOrderBy")
			End If
			Dim strField As String = astrParts(0)
			' Brackets are removed only when both are present and something lies between them.
			' "[]" stays as it is and then fails the lookup.
			If strField.Length > 2 AndAlso strField.StartsWith("[") AndAlso strField.EndsWith("]") Then
				strField = strField.Substring(1, strField.Length - 2)
			End If
			' Array.Find returns Nothing when no whitelist entry matches, which is handled just
			' below.
			Dim strMatch As String = Array.Find(astrAttachmentSortFields, Function(s) String.Equals(s, strField, StringComparison.OrdinalIgnoreCase))
			If strMatch Is Nothing Then
				Throw New ArgumentException("Invalid sort field: " & astrParts(0), "strOrderBy")
			End If
			' The whitelist spelling is re-bracketed rather than the caller's text, so only known
			' column names enter the SQL.
			Dim strTermSql As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				' Upper-casing lets "desc" or "Asc" pass, and any other word fails the check.
				Dim strDirection As String = astrParts(1).ToUpperInvariant()
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
					Throw New ArgumentException("Invalid sort direction: " & astrParts(1), "strOrderBy")
				End If
				strTermSql &= " " & strDirection
			End If
			alsTerms.Add(strTermSql)
		Next
		' For example, two validated terms join as "[FileLocation] DESC, [iTaskID]". A term
		' without a direction leaves the server's default ascending order.
		Return String.Join(", ", alsTerms.ToArray)
	End Function

#End Region

End Class
