Partial Friend NotInheritable Class clsDbiAttachment

#Region " Table Fill Method Templates "

#Region " GetDataTableLike(params SqlParam[] aspParams) Method Template "
	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data table filled with records in this table based on values in specified fields that 
	''' match what you give it.  Pairs of field name/values are passed in to indicate which fields to
	''' use to select records.  The field name/value pairs you pass in must be of the form 
	''' SqlParam(strFieldName, objValue) where strFieldName is the name of a field in this table and
	''' objValue is the value you want it to match.  The value you pass in can contain '%' to allow
	''' for wildcard searches.
	''' </summary>
	'''
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data table containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAttachment

		Try
			' Initialize result
			Dim dtResult As clsDtiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' The parameter name without its '@' is used as the column name. It must therefore
				' be exactly AttachmentID, iTaskID or FileLocation. A name with no leading '@' is
				' refused here, before any SQL text is built.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Use LIKE for string values and "=" for all others
				If TypeOf (spParam.Value) Is String Then
					' String values are matched with LIKE, so '%' and '_' in the value act as SQL
					' Server wildcards even when no wildcard was intended. Non-string values, such
					' as a Guid for iTaskID, fall to "=" below.
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' Criteria are joined with AND, so a row must match every pair. For example,
				' @iTaskID holding a Guid and @FileLocation holding "%.pdf" give " WHERE [iTaskID]
				' = @iTaskID AND [FileLocation] LIKE @FileLocation". With no pairs the WHERE
				' clause is left off and every row comes back.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				' Because the connection is opened here, Fill leaves it open when it finishes. The
				' Using block still closes it if Fill throws.
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' The command receives the same parameter objects whose names were written
					' into the WHERE text, so the placeholders and values always agree. A
					' SqlParameter can belong to only one parameter collection, and disposing the
					' command does not release it, so callers must build new parameters for each
					' call.
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data table
						dtResult = New clsDtiAttachment
						' Fill matches result columns to the typed table's columns by name, so
						' this SELECT list and the table's column names must stay in step. A query
						' that finds nothing gives an empty table, not Nothing.
						sqlDa.Fill(dtResult)
					End Using
				End Using
				sqlConn.Close()
			End Using


			' This line is only reached after Fill has run, so the returned table is never
			' Nothing.
			Return dtResult

		Catch ex As System.Threading.ThreadAbortException
			' An abort is re-raised unwrapped so it is not turned into an ApplicationException.
			' The runtime would raise it again at the end of the handler in any case.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped, with the original kept as InnerException. This
			' includes a parameter naming an unknown column and a connection error.
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function
#End Region

#Region " GetDataTableLikeSort(string strOrderBy, SqlParam[] aspParams) Method Template "
	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data table filled with records in this table based on values in specified fields that 
	''' match what you give it.  Pairs of field name/values are passed in to indicate which fields to
	''' use to select records.  The field name/value pairs you pass in must be of the form 
	''' SqlParam(strFieldName, objValue) where strFieldName is the name of a field in this table and
	''' objValue is the value you want it to match.  The value you pass in can contain '%' to allow
	''' for wildcard searches.  The result set is returned sorted in the order given in the sort
	''' string.
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data table containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiAttachment

		Try
			' Initialize result
			Dim dtResult As clsDtiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			' strOrderBy is appended to the end of this text as given. It must be a valid ORDER BY
			' list over the selected columns, such as "[FileLocation] DESC". An empty string
			' leaves a bare ORDER BY, and the query then fails inside the Try.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' As in GetDataTableLike, the text after '@' becomes the column name, so it must
				' name a column of iAttachment.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Use LIKE for string values and "=" for all others
				If TypeOf (spParam.Value) Is String Then
					' LIKE applies to every string value, so wildcard characters in FileLocation
					' values are pattern characters, not literals.
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' The WHERE clause must come before ORDER BY. The sort text is appended after this
				' point for that reason, and it is added whether or not any criteria were given.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If
			' Add ORDER BY clause to SQL command text
			strSQLCmd &= " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' Each parameter joins this command's collection, so the same objects cannot
					' be passed to a second call.
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data table
						dtResult = New clsDtiAttachment
						' An empty result still returns an empty typed table. The sort order
						' applies only to the rows as Fill receives them.
						sqlDa.Fill(dtResult)
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dtResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function
#End Region

#Region " GetDataTable(AttachmentID)PKey Method Template "


	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data table filled with records in this table that have the given primary key
	''' </summary>
	'''
	''' <param name="guidAttachmentID">Key to primary key field of table to match in database search.</param>
	'''
	''' <returns>Data table containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTable(ByVal guidAttachmentID As System.Guid) As clsDtiAttachment

		Try
			' Initialize result
			Dim dtResult As clsDtiAttachment
			' The key is always passed as a parameter and never written into the text, so only the
			' value changes between calls.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]" & _
			 " WHERE [AttachmentID] = @AttachmentID"

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' AddWithValue infers the SQL type from the Guid, so the value is sent as
					' uniqueidentifier to match AttachmentID.
					sqlComm.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data table
						dtResult = New clsDtiAttachment
						' When no row has this key, the table comes back empty rather than
						' Nothing.
						sqlDa.Fill(dtResult)
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dtResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataTableSort(string strOrderBy, AttachmentID) PKey Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data table filled with records in this table that have the given primary key
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	''' <param name="guidAttachmentID">Key to primary key field of table to match in database search.</param>
	'''
	''' <returns>Data table containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidAttachmentID As System.Guid) As clsDtiAttachment

		Try
			' Initialize result
			Dim dtResult As clsDtiAttachment
			' strOrderBy is placed after the key filter exactly as given. It must be valid ORDER
			' BY text over the selected columns, or the query fails and is wrapped below.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]" & _
			 " WHERE [AttachmentID] = @AttachmentID" & _
			 " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					sqlComm.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data table
						dtResult = New clsDtiAttachment
						' The sort is applied by the server before Fill reads the rows.
						sqlDa.Fill(dtResult)
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dtResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataTable: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#End Region

#Region " Data Set Fill Method Templates "

#Region " GetDataSet() Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a new data set filled with all records from this table.
	''' </summary>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet() As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' No WHERE clause is used, so every row of iAttachment is read into memory in one
			' call.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						' Rows go into the data set table named "iAttachment". If the data set
						' held no table by that name, Fill would add a new untyped table and leave
						' the expected one empty, so this name must match.
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Failures are wrapped the same way as in the table methods, with the cause kept as
			' InnerException.
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSetSort(string strOrderBy) Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a new data set filled with all records from this table, sorted in the given order
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' The sort text is appended as given and must be valid ORDER BY text. An empty string
			' makes the query fail.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]" & _
			 " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						' The same table name rule applies here: Fill writes into "iAttachment"
						' only if the data set has a table with that name.
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSet(SqlParam[] aspParams) Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data set filled with records in this table based on values in specified fields.  Pairs
	''' of field name/values are passed in to indicate which fields to use to select records.  The
	''' field name/value pairs you pass in must be of the form SqlParam(strFieldName, objValue) where
	''' strFieldName is the name of a field in this table and objValue is the value you want it to match.
	''' </summary>
	'''
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' The '@' check runs for each pair, so one bad name stops the whole call before
				' the database is reached.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' In this overload every value is compared with "=", strings included. A '%' in a
				' value is therefore matched as a literal character, not as a wildcard.
				alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' With no pairs the WHERE clause is left off and the whole table is returned.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' The parameters are bound by name to the placeholders written above, so the
					' order of pairs does not matter.
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSet(SqlParam[] aspParams, string strOrderBy) Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data set filled with records in this table based on values in specified fields.  Pairs
	''' of field name/values are passed in to indicate which fields to use to select records.  The
	''' field name/value pairs you pass in must be of the form SqlParam(strFieldName, objValue) where
	''' strFieldName is the name of a field in this table and objValue is the value you want it to match.
	''' The result set is returned sorted in the order given in the sort string.
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' The text after '@' must be an exact column name of iAttachment.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Strings are compared with "=" here too, so this overload never does pattern
				' matching.
				alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' The WHERE clause is placed before the ORDER BY text that is appended next.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If
			' Add ORDER BY clause to SQL command text
			strSQLCmd &= " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSetLike(SqlParam[] aspParams, string strOrderBy) Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data set filled with records in this table based on values in specified fields.  Pairs
	''' of field name/values are passed in to indicate which fields to use to select records.  The
	''' field name/value pairs you pass in must be of the form SqlParam(strFieldName, objValue) where
	''' strFieldName is the name of a field in this table and objValue is the value you want it to match.
	''' The value you pass in can contain '%' to allow for wildcard searches.  The result set is 
	''' sorted in the order given in the sort string.
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' A missing '@' is rejected before the SQL text is built.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Only String values switch to LIKE. Values of every other type, including Guid
				' keys, use "=".
				If TypeOf (spParam.Value) Is String Then
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' With no pairs, only the ORDER BY clause follows the FROM clause.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If
			' Add ORDER BY clause to SQL command text
			strSQLCmd &= " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSetLike(SqlParam[] aspParams) Method Template "

	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a data set filled with records in this table based on values in specified fields.  Pairs
	''' of field name/values are passed in to indicate which fields to use to select records.  The
	''' field name/value pairs you pass in must be of the form SqlParam(strFieldName, objValue) where
	''' strFieldName is the name of a field in this table and objValue is the value you want it to match.
	''' The value you pass in can contain '%' to allow for wildcard searches.
	''' </summary>
	'''
	''' <param name="aspParams">Array of field name/value pairs as parameter objects to fill by</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' Create an empty list of strings to use as the criteria array for the query
			Dim alstCriteria As New List(Of String)
			Dim spParam As SqlClient.SqlParameter
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]"

			' Assemble a SQL WHERE clause from the field name/value pairs given
			For Each spParam In aspParams
				' The parameter name minus '@' is the column name, so it must match a column of
				' iAttachment exactly.
				If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				' Use LIKE for string values and "=" for all others
				If TypeOf (spParam.Value) Is String Then
					' A string value with no '%' still goes through LIKE, so '_' in it matches any
					' single character.
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					alstCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' Add WHERE clause to SQL command text if we got at least one match criteria
			If alstCriteria.Count > 0 Then
				' Criteria are ANDed. With no pairs every row is returned.
				strSQLCmd &= " WHERE " & Join(alstCriteria.ToArray, " AND ")
			End If

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' These parameter objects become owned by this command's collection and cannot
					' be reused in another call.
					sqlComm.Parameters.AddRange(aspParams)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#Region " GetDataSet(AttachmentID)PKey Method Template "
	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a new data set with all records from this table with the given primary key
	''' </summary>
	'''
	''' <param name="guidAttachmentID">Key to primary key field of table to match in database search.</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal guidAttachmentID As System.Guid) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]" & _
			 " WHERE [AttachmentID] = @AttachmentID"

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' The Guid is sent as uniqueidentifier to match AttachmentID.
					sqlComm.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						' If no row has this key, the data set table is left empty.
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function
#End Region

#Region " GetDataSet(AttachmentID, string strOrderBy)PKey Method Template "
	'''-------------------------------------------------------------------------------------------------
	''' <summary>
	''' Gets a new data set with all records from this table with the given primary key
	''' </summary>
	'''
	''' <param name="strOrderBy">Sort order for results</param>
	''' <param name="guidAttachmentID">Key to primary key field of table to match in database search.</param>
	'''
	''' <returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidAttachmentID As System.Guid) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' strOrderBy is appended after the key filter as given and must be valid ORDER BY
			' text.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" & _
			  " FROM [iAttachment]" & _
			 " WHERE [AttachmentID] = @AttachmentID" & _
			 " ORDER BY " & strOrderBy

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					sqlComm.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						' Rows are written into the "iAttachment" table of the data set, which
						' must carry that name.
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using


			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiAttachment.GetDataSet: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try


	End Function

#End Region

#End Region

#Region " Move Current Record to Dataset Method Template "

	'''-------------------------------------------------------------------------------------------------
	'''<summary>
	''' Gets a new dataset with the current record in this table.
	'''</summary>
	'''
	'''<param name="guidAttachmentID">AttachmentID of the record to fill dataset with</param>
	'''
	'''<returns>Data set containing the result set of the database access</returns>
	'''-------------------------------------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal guidAttachmentID As System.Guid) As clsDsiAttachment

		Try
			' Initialize result
			Dim dsResult As clsDsiAttachment
			' This query and result are the same as GetDataSet(Guid). Only the method name in the
			' error message differs.
			Dim strSQLCmd As String = _
			 "SELECT [AttachmentID], [iTaskID], [FileLocation]" &
			 " FROM [iAttachment]" &
			 " WHERE [AttachmentID] = @AttachmentID"

			' Open connection to database and get new data adapter 
			Using sqlConn As New SqlClient.SqlConnection(gConnectionString)
				sqlConn.Open()
				' Create a command object to use for the data adapter 
				Using sqlComm As New SqlClient.SqlCommand(strSQLCmd, sqlConn)
					' The key is bound as a uniqueidentifier parameter and is never written into
					' the SQL text.
					sqlComm.Parameters.AddWithValue("@AttachmentID", guidAttachmentID)
					' Create a data adapter for this connection and command 
					Using sqlDa As New SqlClient.SqlDataAdapter(sqlComm)
						' Create output data set
						dsResult = New clsDsiAttachment
						' A key with no matching row gives a data set whose "iAttachment" table is
						' empty, not Nothing.
						sqlDa.Fill(dsResult, "iAttachment")
					End Using
				End Using
				sqlConn.Close()
			End Using

			Return dsResult

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The cause is kept as InnerException, and the message names GetRecord so callers can
			' tell which path failed.
			Throw New ApplicationException("clsDbiAttachment.GetRecord: Error retrieving data from table ""iAttachment"": " & ex.Message, ex)
		End Try

	End Function

#End Region

End Class
