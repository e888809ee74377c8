Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbiJobContactType
#Region "Retrieval Method"
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Check that an order by clause holds only column names, sort keywords and
	''' separators.
	''' </summary>
	''' <param name="strOrderBy">Column name(s) to order by.</param>
	''' <returns>True if the clause is safe to add to the SQL.</returns>
	''' -----------------------------------------------------------------------------
	Private Shared Function IsSafeOrderBy(ByVal strOrderBy As String) As Boolean
		' Nothing passes the check without inspection.
		If strOrderBy Is Nothing Then
			Return True
		End If
		' An empty string has no characters to test, so it also returns True.
		For Each chrChar As Char In strOrderBy
			' For example, "[JobContactTypeDescription] DESC, JobContactTypeID" passes, while
			' "JobContactTypeID;" fails on the semicolon.
			If Not (Char.IsLetterOrDigit(chrChar) OrElse Char.IsWhiteSpace(chrChar) _
					OrElse "[],_.".IndexOf(chrChar) >= 0) Then
				Return False
			End If
		Next
		Return True
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all records matching specified record field(s) values.
	''' </summary>
	''' <param name="aspParams">Field name and value pairs to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				' The parameter name serves as both the column name and the placeholder, so a name
				' without the leading '@' could not be bound as a parameter.
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				' The column name comes from the parameter name, so parameter names must match
				' column names. For example, "@JobContactTypeIsActive" becomes
				' "[JobContactTypeIsActive] = @JobContactTypeIsActive". Trim removes '@' from both
				' ends.
				aslFilters.Add( _
					"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
					& pscParam.ParameterName)
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				' With no parameters, no WHERE clause is added and every row in the table is
				' returned. Several parameters are combined with AND, so a row must match all of
				' them.
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					' A SqlParameter can belong to only one command's parameter collection at a
					' time, so each call needs its own parameter objects.
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSet = New clsDsiJobContactType
						' The table name maps the result set onto the typed table of the same name
						' in the data set.
						sdaAdapter.Fill(GetDataSet, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			' Rethrown as is so that a thread abort is not reported as a data retrieval error.
			Throw

		Catch excError As Exception
			' The original exception is kept as the inner exception, and its message is added to
			' the text.
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all records matching specified record field(s) values and sort the 
	''' returned data set.
	''' </summary>
	''' <param name="strOrderBy">Column name(s) to order by.</param>
	''' <param name="aspParams">Field name and value pairs to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				aslFilters.Add( _
					"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
					& pscParam.ParameterName)
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Sort by order by column name(s).
			If Not IsSafeOrderBy(strOrderBy) Then
				' The clause is checked before it is added, because ORDER BY is the only part of
				' the SQL built from caller text rather than parameters.
				Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
			End If
			' The clause is added after WHERE, as SQL requires.
			strSql &= " ORDER BY " & strOrderBy

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSetSort = New clsDsiJobContactType
						sdaAdapter.Fill(GetDataSetSort, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all records matching specified record field(s) LIKE values.
	''' </summary>
	''' <param name="aspParams">Field name and value pairs to select on using
	''' the SQL keyword LIKE.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				' LIKE is used only when the value is a String. DBNull, numbers, Guids and
				' Booleans are compared with "=". No wildcards are added, so the caller must put
				' '%' or '_' in the value. A String with no wildcards matches only equal text.
				If TypeOf pscParam.Value Is String Then
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] LIKE " _
						& pscParam.ParameterName)
				Else
					' Non-string values are compared exactly, as in GetDataSet.
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
						& pscParam.ParameterName)
				End If
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSetLike = New clsDsiJobContactType
						sdaAdapter.Fill(GetDataSetLike, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve all records matching specified record field(s) LIKE values and sort
	''' the returned data set.
	''' </summary>
	''' <param name="strOrderBy">Column name(s) to order by.</param>
	''' <param name="aspParams">Field name and value pairs to select on using
	''' the SQL keyword LIKE.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				If TypeOf pscParam.Value Is String Then
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] LIKE " _
						& pscParam.ParameterName)
				Else
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
						& pscParam.ParameterName)
				End If
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Sort by order by column name(s).
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
			End If
			strSql &= " ORDER BY " & strOrderBy

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSetLikeSort = New clsDsiJobContactType
						sdaAdapter.Fill(GetDataSetLikeSort, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the record with the specified JobContactTypeID value.
	''' </summary>
	''' <param name="guidJobContactTypeID">Value to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSet(ByVal guidJobContactTypeID As System.Guid) _
			As clsDsiJobContactType
		Try
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType] " & _
					"WHERE [JobContactTypeID] = @JobContactTypeID"
			Using scConnection As New SqlConnection( _
					ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					' AddWithValue takes its SQL type from the Guid, so the value is sent as a
					' uniqueidentifier.
					scmdSelect.Parameters.AddWithValue("@JobContactTypeID", _
						guidJobContactTypeID)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSet = New clsDsiJobContactType
						sdaAdapter.Fill(GetDataSet, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the record with the specified JobContactTypeID value and
	''' sort the data set returned.
	''' </summary>
	''' <param name="strOrderBy">Column name(s) to order by.</param>
	''' <param name="guidJobContactTypeID">Value to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
			ByVal guidJobContactTypeID As System.Guid) As clsDsiJobContactType
		Try
			' Checked before the SQL text is built, so an invalid clause never reaches the
			' command.
			If Not IsSafeOrderBy(strOrderBy) Then
				Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
			End If
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType] " & _
					"WHERE [JobContactTypeID] = @JobContactTypeID" & _
					" ORDER BY " & strOrderBy
			Using scConnection As New SqlConnection( _
					ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddWithValue("@JobContactTypeID", _
						guidJobContactTypeID)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetDataSetSort = New clsDsiJobContactType
						sdaAdapter.Fill(GetDataSetSort, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataSet: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the record with the specified JobContactTypeID value.
	''' </summary>
	''' <param name="guidJobContactTypeID">Value to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal guidJobContactTypeID As System.Guid) _
			As clsDsiJobContactType
		Try
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType] " & _
					"WHERE [JobContactTypeID] = @JobContactTypeID"
			Using scConnection As New SqlConnection( _
					ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddWithValue("@JobContactTypeID", _
						guidJobContactTypeID)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetRecord = New clsDsiJobContactType
						sdaAdapter.Fill(GetRecord, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As System.Threading.ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetRecord: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve a single record matching the specified record field(s) values.
	''' </summary>
	''' <param name="aspParams">Field name and value pairs to select on.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) _
			As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			' Despite the method name, nothing limits the result to one row. Every matching row is
			' returned, and with no parameters that means the whole table.
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				aslFilters.Add( _
					"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
					& pscParam.ParameterName)
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetRecord = New clsDsiJobContactType
						sdaAdapter.Fill(GetRecord, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetRecord: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve a single record matching the specified record field(s) LIKE values.
	''' </summary>
	''' <param name="aspParams">Field name and value pairs to select on using
	''' the SQL keyword LIKE.</param>
	''' <returns>A strongly typed data set containing the retrieved data.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) _
			As clsDsiJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				' The same rule applies as in GetDataSetLike: only String values use LIKE, and the
				' caller supplies any wildcards.
				If TypeOf pscParam.Value Is String Then
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] LIKE " _
						& pscParam.ParameterName)
				Else
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
						& pscParam.ParameterName)
				End If
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scConnection As New SqlConnection( _
				ApplicationVariables.gConnectionString)
				scConnection.Open()

				Using scmdSelect As New SqlCommand(strSql, scConnection)
					scmdSelect.Parameters.AddRange(aspParams)

					Using sdaAdapter As New SqlDataAdapter(scmdSelect)
						GetRecordLike = New clsDsiJobContactType
						sdaAdapter.Fill(GetRecordLike, "iJobContactType")
					End Using
				End Using

				scConnection.Close()
			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetRecord: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the first record from the iJobContactType table, if any.
	''' </summary>
	''' <returns>A data row containing the first record retrieved from the
	''' table, or Nothing if no records retrieved.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection) As clsDriJobContactType
		Try
			' The caller owns this connection and it is not closed here. If it is already open,
			' Fill leaves it open. If it is closed, Fill opens it and closes it again.
			Const strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"
			Using scmdSelect As New SqlCommand(strSql, scConnection)

				Using sdaAdapter As New SqlDataAdapter(scmdSelect)

					Using dtiTbl As New clsDtiJobContactType
						' The whole table is read into memory, although only the first row is
						' used.
						sdaAdapter.Fill(dtiTbl)

						' An empty result gives Nothing, not an exception, so callers must test
						' for it.
						If dtiTbl.Rows.Count > 0 Then
							' With no ORDER BY, SQL Server does not guarantee row order, so which
							' row comes first is not fixed between calls.
							GetDataRow = CType(dtiTbl.Rows(0), clsDriJobContactType)
						Else
							GetDataRow = Nothing
						End If
					End Using

				End Using

			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataRow: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the first record from the iJobContactType table, if any.
	''' </summary>
	''' <returns>A data row containing the first record retrieved from the
	''' table, or Nothing if no records retrieved.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				aslFilters.Add( _
					"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
					& pscParam.ParameterName)
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scmdSelect As New SqlCommand(strSql, scConnection)
				' The same parameter ownership rule applies as in GetDataSet: each SqlParameter
				' can be attached to only one command at a time.
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdSelect)

					Using dtiTbl As New clsDtiJobContactType
						sdaAdapter.Fill(dtiTbl)

						' Returns Nothing when no row matches. When several rows match, only the
						' first returned is kept, and its choice is not defined without an ORDER
						' BY.
						If dtiTbl.Rows.Count > 0 Then
							GetDataRow = CType(dtiTbl.Rows(0), clsDriJobContactType)
						Else
							GetDataRow = Nothing
						End If
					End Using

				End Using

			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataRow: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Retrieve the first record from the iJobContactType table, if any, using
	''' the SQL keyword LIKE on any filtered string columns.
	''' </summary>
	''' <returns>A data row containing the first record retrieved from the
	''' table, or Nothing if no records retrieved.</returns>
	''' -----------------------------------------------------------------------------
	Friend Shared Function GetDataRowLike( _
			ByVal scConnection As SqlConnection, _
			ByVal ParamArray aspParams() As SqlParameter) As clsDriJobContactType
		Try
			Dim aslFilters As New List(Of String)
			Dim strSql As String = _
				"SELECT [JobContactTypeID], [JobContactTypeDescription], [JobContactTypeIsActive] " & _
					"FROM [iJobContactType]"

			' Build SQL parameter filter list.
			For Each pscParam As SqlParameter In aspParams
				If pscParam.ParameterName.StartsWith("@") _
						= False Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " _
						& pscParam.ParameterName)
				End If
				' Only String values use LIKE, so a pattern match needs wildcards in the value.
				' Other types fall back to "=".
				If TypeOf pscParam.Value Is String Then
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] LIKE " _
						& pscParam.ParameterName)
				Else
					aslFilters.Add( _
						"[" & pscParam.ParameterName.Trim("@"c) & "] = " _
						& pscParam.ParameterName)
				End If
			Next

			' Add parameter filter list to SQL.
			If aslFilters.Count > 0 Then
				strSql &= " WHERE " & String.Join(" AND ", aslFilters.ToArray)
			End If

			' Retrieve the record.
			Using scmdSelect As New SqlCommand(strSql, scConnection)
				scmdSelect.Parameters.AddRange(aspParams)

				Using sdaAdapter As New SqlDataAdapter(scmdSelect)

					Using dtiTbl As New clsDtiJobContactType
						sdaAdapter.Fill(dtiTbl)

						If dtiTbl.Rows.Count > 0 Then
							GetDataRowLike = CType(dtiTbl.Rows(0), clsDriJobContactType)
						Else
							GetDataRowLike = Nothing
						End If
					End Using

				End Using

			End Using

		Catch thrEx As ThreadAbortException
			Throw

		Catch excError As Exception
			Throw New ApplicationException( _
				"clsDbiJobContactType.GetDataRow: Error retrieving data from table " & _
					"""iJobContactType"": " & excError.Message, excError)
		End Try
	End Function
#End Region
End Class
