' Reads rows of the iJobCopyRegister table, always selecting the same four columns, and returns
' them as a typed DataSet, a typed DataTable or a single typed row. GetRecordLike opens and closes
' its own connection from gConnectionString; every other method runs on a connection the caller
' passes in. The filtered variants turn each SqlParameter into a WHERE term, taking the column
' name from the parameter name, and join the terms with AND. The Sort variants pass the caller's
' ORDER BY text through ValidatedOrderBy, which rebuilds it only from the known column names. Any
' failure other than a thread abort is rethrown as an ApplicationException that wraps the original
' error.
Imports System.Data.SqlClient

Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiJobCopyRegister


	''' <summary>
	''' Returns a new DataSet filled from its own short-lived connection. Each parameter becomes one
	''' AND-ed condition, and a call with no parameters returns the whole table.
	''' </summary>
	Friend Shared Function GetRecordLike( ByVal ParamArray aspParams() As SqlParameter ) As clsDsiJobCopyRegister
		Try
			Dim lstWhereClause As New List( Of String )
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			' Each parameter name must start with "@". For example, "@JobCopyRegisterFrom" becomes
			' the term "[JobCopyRegisterFrom] ..." and is bound by that same name. Trim("@"c)
			' removes "@" from both ends of the name.
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
								"Parameter name missing leading '@'. Parameter: " & _
								prmCurrent.ParameterName)

				' A String value is matched with LIKE, so the caller adds any % or _ wildcards.
				' Any other value, including Nothing, is matched with "=".
				If TypeOf prmCurrent.Value Is String Then _
						lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] LIKE " & _
						prmCurrent.ParameterName) _
					Else _
						lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] = " & _
						prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
					strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			' The connection is opened here and disposed by the Using block. The Return inside the
			' block still disposes the connection, command and adapter.
			Using cn As New SqlConnection(gConnectionString)
				cn.Open()

				Using cmd As New SqlCommand(strSQL, cn)
					cmd.Parameters.AddRange(aspParams)

					Using da As New SqlDataAdapter(cmd)
						Dim dsiJobCopyRegister As New clsDsiJobCopyRegister ' derived DataSet
						' The rows go into the DataSet's table named iJobCopyRegister.
						da.Fill(dsiJobCopyRegister, "iJobCopyRegister")
						Return dsiJobCopyRegister
					End Using
				End Using

				cn.Close()
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown as it is, so it is never wrapped like the other errors
			' below.
			Throw
		Catch ex As Exception
			' This also catches the missing-"@" ApplicationException thrown in the loop above.
			' That error reaches the caller as the InnerException of this outer
			' ApplicationException.
			Throw New ApplicationException("clsDbiJobCopyRegister.GetRecord: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Runs an unfiltered SELECT on the caller's connection and returns the first row, or Nothing
	''' when the table is empty. There is no ORDER BY, so the query does not fix which row comes
	''' first.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection _
			) As clsDriJobCopyRegister
		Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
		Try
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			' The connection may be open or closed. SqlDataAdapter.Fill opens a closed connection
			' and closes it again afterward, and leaves an open one open.
			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
						sdaAdapter.Fill(dtiJobCopyRegister)
						' The cast holds because the rows come from the typed DataTable, which
						' creates rows of its own row type.
						If dtiJobCopyRegister.Rows.Count > 0 Then _
								driJobCopyRegister = _
								CType(dtiJobCopyRegister.Rows(0), clsDriJobCopyRegister)
					End Using
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
		' This stays Nothing when no row was read, and the exception paths never reach this line.
		Return driJobCopyRegister
	End Function


	Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDriJobCopyRegister
		Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						prmCurrent.ParameterName)

				lstWhereClause.Add("[" & _
					prmCurrent.ParameterName.Trim("@"c) & _
					"] = " & _
					prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
				strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddRange makes this command's parameter collection the owner of the caller's
				' SqlParameter objects. Disposing the command does not release them, so the same
				' instances cannot be passed to a later call.
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
						sdaAdapter.Fill(dtiJobCopyRegister)
						If dtiJobCopyRegister.Rows.Count > 0 Then _
								driJobCopyRegister = _
								CType(dtiJobCopyRegister.Rows(0), clsDriJobCopyRegister)
					End Using
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
		Return driJobCopyRegister
	End Function


	''' <summary>
	''' A single-row lookup that uses the LIKE rule for String values and "=" for all other values.
	''' It returns the first matching row, or Nothing when no row matches.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDriJobCopyRegister
		Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
								"Parameter name missing leading '@'. Parameter: " & _
								prmCurrent.ParameterName)

				If TypeOf prmCurrent.Value Is String Then _
					lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] LIKE " & _
						prmCurrent.ParameterName) _
				Else _
					lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] = " & _
						prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
					strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
						sdaAdapter.Fill(dtiJobCopyRegister)
						If dtiJobCopyRegister.Rows.Count > 0 Then _
								driJobCopyRegister = _
								CType(dtiJobCopyRegister.Rows(0), clsDriJobCopyRegister)
					End Using
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
		Return driJobCopyRegister
	End Function


	''' <summary>
	''' Looks up one row by its ID. The result is Nothing when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal guidJobCopyRegisterID As Guid _
			) As clsDriJobCopyRegister
		Dim driJobCopyRegister As clsDriJobCopyRegister = Nothing
		Try
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister] " & _
					"WHERE [JobCopyRegisterID] = @JobCopyRegisterID"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				' AddWithValue types the parameter from the Guid value, so it is sent to the
				' server as a uniqueidentifier.
				scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Using dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
						sdaAdapter.Fill(dtiJobCopyRegister)
						If dtiJobCopyRegister.Rows.Count > 0 Then _
								driJobCopyRegister = _
								CType(dtiJobCopyRegister.Rows(0), clsDriJobCopyRegister)
					End Using
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataRow: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
		Return driJobCopyRegister
	End Function


	''' <summary>
	''' Returns a new typed DataTable holding every row of the table, in the order the server
	''' returns them. The table is empty, not Nothing, when there are no rows.
	''' </summary>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection _
			) As clsDtiJobCopyRegister
		Try
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					' The table is created outside any Using block because the caller receives it
					' and owns it from here on.
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Returns every row, sorted by the caller's ORDER BY text. ValidatedOrderBy checks that text
	''' before the query runs, and it throws on Nothing or on an empty string, which then reaches
	''' the caller wrapped as described above.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection _
			) As clsDtiJobCopyRegister
		Try
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]" & _
					" ORDER BY " & ValidatedOrderBy(strOrderBy)
			Using scCommand As New SqlCommand(strSQL, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns all rows whose columns exactly equal the values of the given parameters. With no
	''' parameters the SQL has no WHERE clause and every row comes back.
	''' </summary>
	Friend Shared Function GetDataTable( _
		ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams() As SqlParameter _
		) As clsDtiJobCopyRegister
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
				"SELECT " & _
				"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
				"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						prmCurrent.ParameterName)

				lstWhereClause.Add("[" & _
					prmCurrent.ParameterName.Trim("@"c) & _
					"] = " & _
					prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
				strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
				"""iJobCopyRegister"": " & _
				ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' This applies the same "=" filter as the GetDataTable overload with parameters, then the
	''' validated sort. ORDER BY is appended after WHERE, which is the order SQL requires.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtiJobCopyRegister
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						prmCurrent.ParameterName)

				lstWhereClause.Add("[" & _
					prmCurrent.ParameterName.Trim("@"c) & _
					"] = " & _
					prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
				strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			' append ORDER BY clause
			strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' Returns a table of every matching row. String values are matched with LIKE, so "%" as a
	''' value matches every non-null entry in that column, while other values are matched with "=".
	''' </summary>
	Friend Shared Function GetDataTableLike( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter _
			) As clsDtiJobCopyRegister
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
								"Parameter name missing leading '@'. Parameter: " & _
								prmCurrent.ParameterName)

				If TypeOf prmCurrent.Value Is String Then _
						lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] LIKE " & _
						prmCurrent.ParameterName) _
					Else _
						lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] = " & _
						prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
					strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function


	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) _
			As clsDtiJobCopyRegister
		Try
			Dim lstWhereClause As New List(Of String)
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister]"
			For Each prmCurrent As SqlParameter In aspParams
				If Not prmCurrent.ParameterName.StartsWith("@") Then _
						Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & _
						prmCurrent.ParameterName)

				If TypeOf prmCurrent.Value Is String Then _
					lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] LIKE " & _
						prmCurrent.ParameterName) _
				Else _
					lstWhereClause.Add("[" & _
						prmCurrent.ParameterName.Trim("@"c) & _
						"] = " & _
						prmCurrent.ParameterName)
			Next

			' append WHERE clause if necessary
			If lstWhereClause.Count > 0 Then _
					strSQL &= " WHERE " & Join(lstWhereClause.ToArray, " AND ")

			' append ORDER BY clause
			strSQL &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Returns a table that holds the row with this ID. The table is empty when no row has that ID.
	''' </summary>
	Friend Shared Function GetDataTable( _
		ByVal scConnection As SqlConnection, _
		ByVal guidJobCopyRegisterID As Guid _
		) As clsDtiJobCopyRegister
		Try
			Dim strSQL As String = _
					"SELECT " & _
					"[JobCopyRegisterID], [JobCopyRegisterFrom], [JobCopyRegisterTo], [JobCopyRegisterDate] " & _
					"FROM [iJobCopyRegister] " & _
					"WHERE [JobCopyRegisterID] = @JobCopyRegisterID"
			Using scCommand As New SqlCommand(strSQL, scConnection)
				scCommand.Parameters.AddWithValue("@JobCopyRegisterID", guidJobCopyRegisterID)

				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtiJobCopyRegister As New clsDtiJobCopyRegister ' strongly-typed DataTable
					sdaAdapter.Fill(dtiJobCopyRegister)
					Return dtiJobCopyRegister
				End Using ' adapter disposed

			End Using ' command disposed

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiJobCopyRegister.GetDataTable: Error retrieving data from table " & _
					"""iJobCopyRegister"": " & _
					ex.Message, ex)
		End Try
	End Function


	''' <summary>
	''' These are the only column names that can appear in a generated ORDER BY. Their spelling here
	''' is the spelling written into the SQL.
	''' </summary>
	Private Shared ReadOnly astrSortColumns() As String = _
			{"JobCopyRegisterID", "JobCopyRegisterFrom", "JobCopyRegisterTo", "JobCopyRegisterDate"}

	''' <summary>
	''' Rebuilds the ORDER BY text term by term, accepting only known columns and ASC or DESC. For
	''' example, "iJobCopyRegister.[jobcopyregisterdate] desc, JobCopyRegisterID" becomes
	''' "[JobCopyRegisterDate] DESC, [JobCopyRegisterID]".
	''' </summary>
	Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String
		If strOrderBy Is Nothing Then Throw New ArgumentException("ORDER BY expression missing.")
		Dim lstTerms As New List(Of String)
		' Each comma-separated piece is one term. An empty piece, such as one caused by a trailing
		' comma or an empty string, splits into zero parts and is rejected by the check that
		' follows.
		For Each strTerm As String In strOrderBy.Split(","c)
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
					StringSplitOptions.RemoveEmptyEntries)
			' A term may hold only a column and an optional direction, so "Col ASC extra" is
			' rejected.
			If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
					Throw New ArgumentException("Invalid ORDER BY expression: " & strOrderBy)

			Dim strColumn As String = astrParts(0)
			' Only the last dot separates the table from the column. A schema prefix such as
			' "[dbo].[iJobCopyRegister]" leaves "dbo].[iJobCopyRegister" after bracket stripping,
			' which fails the name check, so only the bare table name is accepted as a qualifier.
			Dim intDot As Integer = strColumn.LastIndexOf("."c)
			If intDot >= 0 Then
				Dim strTable As String = strColumn.Substring(0, intDot)
				If strTable.StartsWith("[") AndAlso strTable.EndsWith("]") AndAlso strTable.Length >= 2 Then _
						strTable = strTable.Substring(1, strTable.Length - 2)
				If Not String.Equals(strTable, "iJobCopyRegister", StringComparison.OrdinalIgnoreCase) Then _
						Throw New ArgumentException("Invalid ORDER BY expression: " & strOrderBy)
				strColumn = strColumn.Substring(intDot + 1)
			End If
			' One pair of outer brackets is removed so that "[JobCopyRegisterTo]" and
			' "JobCopyRegisterTo" both match.
			If strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") AndAlso strColumn.Length >= 2 Then _
					strColumn = strColumn.Substring(1, strColumn.Length - 2)

			Dim strMatch As String = Nothing
			' The match ignores case, and the matching entry from the list replaces the caller's
			' spelling.
			For Each strKnown As String In astrSortColumns
				If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
			Next
			If strMatch Is Nothing Then _
					Throw New ArgumentException("Invalid ORDER BY column: " & strColumn)

			' The column is written back in brackets from the known list. The caller's text never
			' reaches the SQL directly.
			Dim strTermSql As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				' The direction is compared and written out in upper case, so "desc" becomes DESC.
				' A term with no direction keeps the server's default order for that column.
				Dim strDirection As String = astrParts(1).ToUpperInvariant()
				If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
						Throw New ArgumentException("Invalid ORDER BY direction: " & astrParts(1))
				strTermSql &= " " & strDirection
			End If
			lstTerms.Add(strTermSql)
		Next
		' The terms are joined with ", " in the order they were given, which keeps the caller's
		' sort priority.
		Return Join(lstTerms.ToArray, ", ")
	End Function

End Class
