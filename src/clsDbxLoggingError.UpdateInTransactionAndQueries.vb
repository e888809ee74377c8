' Reads and updates rows of the xLoggingError table through SqlClient commands, and returns either
' a single clsDrxLoggingError row or a filled clsDtxLoggingError table. The two Update overloads
' run on a connection and transaction that the caller supplies, so their changes commit or roll
' back together with the caller's other work. Every read opens its own connection from
' gConnectionString and closes it before returning. The parameter-array overloads take each
' SqlParameter name, remove the '@', and use the rest as the column name, so @LoggingErrorMachine
' both names [LoggingErrorMachine] and binds its value. Every method rethrows ThreadAbortException
' unchanged and wraps any other failure in an ApplicationException that keeps the original as
' InnerException.
Partial Friend NotInheritable Class clsDbxLoggingError

	''' <summary>
	''' Updates a record in the "xLoggingError" table.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLoggingErrorID As System.Guid, ByVal dtLoggingErrorDate As System.Nullable(Of Date), ByVal strLoggingErrorMessage As String, ByVal strLoggingErrorFunction As String, ByVal strLoggingErrorMachine As String)

		' The caller must have opened scConnection already, and stTransaction, when not Nothing,
		' must belong to it; this method neither opens, commits nor closes anything.
		Try

			' All four non-key columns are overwritten, so a caller who wants to keep a value must
			' pass its current one. An ID that matches no row raises no error, because the
			' affected-row count from ExecuteNonQuery is not checked.
			Const strSQL As String = "UPDATE [xLoggingError] " & _
			 "SET [LoggingErrorDate] = @LoggingErrorDate, [LoggingErrorMessage] = @LoggingErrorMessage, [LoggingErrorFunction] = @LoggingErrorFunction, [LoggingErrorMachine] = @LoggingErrorMachine " & _
			 "WHERE [LoggingErrorID] = @LoggingErrorID"

			Using sqlCmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				sqlCmdUpdate.Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
				' A Nullable(Of Date) with no value tests equal to Nothing, so it is sent as
				' DBNull and the column becomes NULL. The three string arguments below follow the
				' same rule: Nothing means NULL.
				If dtLoggingErrorDate Is Nothing Then sqlCmdUpdate.Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = DBNull.Value Else sqlCmdUpdate.Parameters.Add("@LoggingErrorDate", SqlDbType.DateTime).Value = dtLoggingErrorDate
				' The NVarChar parameters are given no size, so SqlClient takes the length from
				' each value.
				If strLoggingErrorMessage Is Nothing Then sqlCmdUpdate.Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = DBNull.Value Else sqlCmdUpdate.Parameters.Add("@LoggingErrorMessage", SqlDbType.NVarChar).Value = strLoggingErrorMessage
				If strLoggingErrorFunction Is Nothing Then sqlCmdUpdate.Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = DBNull.Value Else sqlCmdUpdate.Parameters.Add("@LoggingErrorFunction", SqlDbType.NVarChar).Value = strLoggingErrorFunction
				If strLoggingErrorMachine Is Nothing Then sqlCmdUpdate.Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = DBNull.Value Else sqlCmdUpdate.Parameters.Add("@LoggingErrorMachine", SqlDbType.NVarChar).Value = strLoggingErrorMachine
				' The command runs inside stTransaction, so the change becomes permanent only when
				' the caller commits.
				sqlCmdUpdate.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			' Rethrowing as is keeps a thread abort from being turned into the
			' ApplicationException below.
			Throw
		Catch ex As Exception
			' Server errors arrive here too and are wrapped with the original as InnerException,
			' so the SQL Server detail stays reachable.
			Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Updates a record in the "xLoggingError" table using a list of SqlParameters.
	''' </summary>
	Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal guidLoggingErrorID As System.Guid, ByVal ParamArray aspParams() As SqlClient.SqlParameter)

		' Holds one "[Column] = @Column" fragment per parameter, to build the SET list.
		Dim lstrSQLUpdateParams As New Generic.List(Of String)

		Try

			Dim strSQL As String
			For Each sprParam As SqlClient.SqlParameter In aspParams
				' The throw is inside the Try, so the caller gets it wrapped once more by the
				' catch below, for example "clsDbxLoggingError.Update: Error updating record in
				' table "xLoggingError": Parameter name missing leading '@'. Parameter:
				' LoggingErrorMachine".
				If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
				' For example, @LoggingErrorMessage yields "[LoggingErrorMessage] =
				' @LoggingErrorMessage", so each name must equal a column name apart from the '@'.
				lstrSQLUpdateParams.Add("[" & sprParam.ParameterName.TrimStart("@"c) & "] = " & sprParam.ParameterName)
			Next
			' With @LoggingErrorMessage and @LoggingErrorMachine this gives "UPDATE
			' [xLoggingError] SET [LoggingErrorMessage] = @LoggingErrorMessage,
			' [LoggingErrorMachine] = @LoggingErrorMachine WHERE [LoggingErrorID] =
			' @LoggingErrorID", and columns not named keep their stored values. An empty array
			' leaves the SET list empty, so the server rejects the statement and the error arrives
			' wrapped.
			strSQL = "UPDATE [xLoggingError] SET " & String.Join(", ", lstrSQLUpdateParams.ToArray) & " WHERE [LoggingErrorID] = @LoggingErrorID"

			Using sqlCmdUpdate As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				sqlCmdUpdate.Parameters.Add("@LoggingErrorID", SqlDbType.UniqueIdentifier).Value = guidLoggingErrorID
				' Types and values come from the caller's parameters as given, unlike the first
				' overload, which fixes DateTime and NVarChar itself.
				sqlCmdUpdate.Parameters.AddRange(aspParams)
				sqlCmdUpdate.ExecuteNonQuery()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxLoggingError.Update: Error updating record in table ""xLoggingError"": " & ex.Message, ex)
		End Try

	End Sub

	''' <summary>
	''' Returns a clsDrxLoggingError object from the "xLoggingError" table.
	''' </summary>
	Friend Shared Function GetDataRow() As clsDbxLoggingError.clsDrxLoggingError

		Dim drxLoggingError As clsDbxLoggingError.clsDrxLoggingError = Nothing

		Try

			' There is no WHERE clause, so the whole table is fetched just to return its first
			' row.
			Const strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

			' This is a separate connection, so the read does not take part in any transaction
			' passed to Update.
			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()
				Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
						Using dtxLoggingError As New clsDbxLoggingError.clsDtxLoggingError
							sdaAdapter.Fill(dtxLoggingError)
							' Only Rows(0) is kept. Without ORDER BY, the server decides which row
							' comes first.
							If dtxLoggingError.Rows.Count > 0 Then drxLoggingError = dtxLoggingError.Rows(0)
						End Using
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
		End Try

		' Stays Nothing when the table is empty, so callers must test for Nothing before use.
		Return drxLoggingError

	End Function

	''' <summary>
	''' Returns a clsDrxLoggingError object from the "xLoggingError" table.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDrxLoggingError

		Dim drxLoggingError As clsDbxLoggingError.clsDrxLoggingError = Nothing

		Try

			' Collects one equality test per parameter for the WHERE clause.
			Dim lstrSQLWhereParams As New Generic.List(Of String)
			Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

			For Each sprParam As SqlClient.SqlParameter In aspParams
				If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
				' For example, @LoggingErrorMachine becomes "[LoggingErrorMachine] =
				' @LoggingErrorMachine".
				lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
			Next

			' The tests are joined with AND, so a row must satisfy all of them. An explicitly
			' empty array adds no WHERE and returns the first row of the whole table.
			If lstrSQLWhereParams.Count > 0 Then
				strSQL = strSQL & " WHERE " & Join(lstrSQLWhereParams.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()
				Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
					' Binds the same parameter objects whose names produced the WHERE text, so
					' each placeholder has a value.
					sqlCmdSelect.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
						Using dtxLoggingError As New clsDbxLoggingError.clsDtxLoggingError
							sdaAdapter.Fill(dtxLoggingError)
							' When several rows match, only the first one returned is kept.
							If dtxLoggingError.Rows.Count > 0 Then drxLoggingError = dtxLoggingError.Rows(0)
						End Using
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
		End Try

		Return drxLoggingError

	End Function

	''' <summary>
	''' Returns a clsDrxLoggingError object from the "xLoggingError" table.
	''' </summary>
	Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDrxLoggingError

		Dim drxLoggingError As clsDbxLoggingError.clsDrxLoggingError = Nothing

		Try

			Dim lstrSQLWhereParams As New Generic.List(Of String)
			Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

			For Each sprParam As SqlClient.SqlParameter In aspParams
				If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
				' String values are compared with LIKE, so they may carry wildcards:
				' @LoggingErrorMessage = "%timeout%" matches any message containing "timeout".
				' Guid, Date and all other non-string values, DBNull included, use "=".
				If TypeOf sprParam.Value Is String Then
					lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
				Else
					lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
				End If
			Next

			If lstrSQLWhereParams.Count > 0 Then
				' A mixed call such as @LoggingErrorMachine = "SRV%" with a Guid @LoggingErrorID
				' gives "WHERE [LoggingErrorMachine] LIKE @LoggingErrorMachine AND
				' [LoggingErrorID] = @LoggingErrorID".
				strSQL = strSQL & " WHERE " & Join(lstrSQLWhereParams.ToArray, " AND ")
			End If

			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()
				Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
					sqlCmdSelect.Parameters.AddRange(aspParams)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
						Using dtxLoggingError As New clsDbxLoggingError.clsDtxLoggingError
							sdaAdapter.Fill(dtxLoggingError)
							' As in GetDataRow, only the first matching row is returned, or
							' Nothing when none match.
							If dtxLoggingError.Rows.Count > 0 Then drxLoggingError = dtxLoggingError.Rows(0)
						End Using
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
		End Try

		Return drxLoggingError

	End Function

	''' <summary>
	''' Returns a clsDrxLoggingError object from the "xLoggingError" table.
	''' </summary>
	Friend Shared Function GetDataRow(ByVal guidLoggingErrorID As System.Guid) As clsDbxLoggingError.clsDrxLoggingError

		Dim drxLoggingError As clsDbxLoggingError.clsDrxLoggingError = Nothing

		Try

			' Fetches by key alone. Which row comes first among several matches is left to the
			' server, as in the other overloads.
			Const strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] WHERE [LoggingErrorID] = @LoggingErrorID"

			Using scConnection As New SqlClient.SqlConnection(gConnectionString)
				scConnection.Open()
				Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
					' AddWithValue infers UniqueIdentifier from the Guid value.
					sqlCmdSelect.Parameters.AddWithValue("@LoggingErrorID", guidLoggingErrorID)
					Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
						Using dtxLoggingError As New clsDbxLoggingError.clsDtxLoggingError
							sdaAdapter.Fill(dtxLoggingError)
							If dtxLoggingError.Rows.Count > 0 Then drxLoggingError = dtxLoggingError.Rows(0)
						End Using
					End Using
				End Using
				scConnection.Close()
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbxLoggingError.GetDataRow: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
		End Try

		' Nothing when no row has this ID, which callers can use as an existence test.
		Return drxLoggingError

	End Function


  ''' <summary>
  ''' Returns a typed datatable of clsDrxLoggingError objects from the "xLoggingError" table.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDbxLoggingError.clsDtxLoggingError

    ' Assigned only inside the Using. Any failure leaves through a Throw below, so reaching the
    ' Return means Fill completed.
    Dim dtxLoggingError As clsDbxLoggingError.clsDtxLoggingError

    Try

      Const strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()
        Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
          Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
            ' The table is not wrapped in a Using, because it is returned and the caller then owns
            ' it. An empty result yields an empty table, not Nothing.
            dtxLoggingError = New clsDbxLoggingError.clsDtxLoggingError
            sdaAdapter.Fill(dtxLoggingError)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
    End Try

    Return dtxLoggingError

  End Function
  ''' <summary>
  ''' Returns a typed datatable of sorted clsDrxLoggingError objects from the "xLoggingError" table.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbxLoggingError.clsDtxLoggingError

    Dim dtxLoggingError As clsDbxLoggingError.clsDtxLoggingError

    Try

      ' The pattern accepts one or more comma-separated column names, each with optional square
      ' brackets and an optional ASC or DESC in any case, for example "LoggingErrorDate desc,
      ' [LoggingErrorID]". Nothing, an empty string, and text containing other characters such as
      ' ";" or "." fail. The failure is thrown inside the Try, so it reaches the caller inside the
      ' GetDataTable error message.
      If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

      ' Appended as text because an ORDER BY column cannot be passed as a SqlParameter, so the
      ' pattern above is what limits this text. The server still reports unknown column names as
      ' errors.
      Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError] ORDER BY " & strOrderBy

      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()
        Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
          Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
            dtxLoggingError = New clsDbxLoggingError.clsDtxLoggingError
            sdaAdapter.Fill(dtxLoggingError)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
    End Try

    Return dtxLoggingError

  End Function

  ''' <summary>
  ''' Returns a typed datatable of clsDrxLoggingError objects from the "xLoggingError" table.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError

    Dim dtxLoggingError As clsDbxLoggingError.clsDtxLoggingError

    Try

      Dim lstrSQLWhereParams As New Generic.List(Of String)
      Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

      For Each sprParam As SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' Each parameter adds an equality test on its column, the same as in GetDataRow.
        lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
      Next

      If lstrSQLWhereParams.Count > 0 Then
        ' With no parameters there is no WHERE, and the result is every row, as from the
        ' parameterless GetDataTable.
        strSQL = strSQL & " WHERE " & Join(lstrSQLWhereParams.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()
        Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
          sqlCmdSelect.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
            ' A new table for each call. The caller owns it, and it is empty when no row matches.
            dtxLoggingError = New clsDbxLoggingError.clsDtxLoggingError
            sdaAdapter.Fill(dtxLoggingError)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
    End Try

    Return dtxLoggingError

  End Function
  ''' <summary>
  ''' Returns a typed datatable of sorted clsDrxLoggingError objects from the "xLoggingError" table.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError

    Dim dtxLoggingError As clsDbxLoggingError.clsDtxLoggingError

    Try

      Dim lstrSQLWhereParams As New Generic.List(Of String)
      Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

      For Each sprParam As SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
      Next

      If lstrSQLWhereParams.Count > 0 Then
        strSQL = strSQL & " WHERE " & Join(lstrSQLWhereParams.ToArray, " AND ")
      End If

      ' Checked after the WHERE text is built, so a parameter name without '@' is reported before
      ' a bad sort expression.
      If strOrderBy Is Nothing OrElse Not Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

      ' For example, @LoggingErrorMachine with "LoggingErrorDate DESC" gives "... FROM
      ' [xLoggingError] WHERE [LoggingErrorMachine] = @LoggingErrorMachine ORDER BY
      ' LoggingErrorDate DESC".
      strSQL = strSQL & " ORDER BY " & strOrderBy

      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()
        Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
          sqlCmdSelect.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
            dtxLoggingError = New clsDbxLoggingError.clsDtxLoggingError
            sdaAdapter.Fill(dtxLoggingError)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
    End Try

    Return dtxLoggingError

  End Function

  ''' <summary>
  ''' Returns a typed datatable of clsDrxLoggingError objects from the "xLoggingError" table.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbxLoggingError.clsDtxLoggingError

    Dim dtxLoggingError As clsDbxLoggingError.clsDtxLoggingError

    Try

      Dim lstrSQLWhereParams As New Generic.List(Of String)
      Dim strSQL As String = "SELECT [LoggingErrorID], [LoggingErrorDate], [LoggingErrorMessage], [LoggingErrorFunction], [LoggingErrorMachine] FROM [xLoggingError]"

      For Each sprParam As SqlClient.SqlParameter In aspParams
        If Not sprParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sprParam.ParameterName)
        ' Strings get LIKE and other values get "=", the same as in GetDataRowLike, so "%" and "_"
        ' inside a string value act as wildcards.
        If TypeOf sprParam.Value Is String Then
          lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] LIKE " & sprParam.ParameterName)
        Else
          lstrSQLWhereParams.Add("[" & sprParam.ParameterName.Trim("@"c) & "] = " & sprParam.ParameterName)
        End If
      Next

      If lstrSQLWhereParams.Count > 0 Then
        ' Every row matching all conditions is returned, not just the first. A pattern such as "%"
        ' on a string column therefore returns each row whose value in that column is not NULL.
        strSQL = strSQL & " WHERE " & Join(lstrSQLWhereParams.ToArray, " AND ")
      End If

      Using scConnection As New SqlClient.SqlConnection(gConnectionString)
        scConnection.Open()
        Using sqlCmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
          sqlCmdSelect.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlClient.SqlDataAdapter(sqlCmdSelect)
            dtxLoggingError = New clsDbxLoggingError.clsDtxLoggingError
            ' When nothing matches, the caller receives an empty table, never Nothing.
            sdaAdapter.Fill(dtxLoggingError)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxLoggingError.GetDataTable: Error retrieving data from table ""xLoggingError"": " & ex.Message, ex)
    End Try

    Return dtxLoggingError

  End Function

End Class
