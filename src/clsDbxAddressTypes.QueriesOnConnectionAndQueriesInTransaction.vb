' Reads rows of the xAddressTypes table through ADO.NET and returns them as a clsDsxAddressTypes
' DataSet, a clsDtxAddressTypes table or a single clsDrxAddressTypes row. Every method follows the
' same path. It builds a SELECT of the three columns, may add a WHERE clause built from the names
' of the caller's SqlParameters and an ORDER BY from a pattern-checked string, runs it through a
' SqlDataAdapter on the caller's connection, and returns what was filled. The GetRecord overloads
' run without a transaction, while the GetDataRow and GetDataTable overloads bind the caller's
' SqlTransaction to the command. No state is kept between calls, and any failure other than a
' thread abort leaves as an ApplicationException that wraps the original.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddressTypes

#Region "  READ Table  "

#Region "     Fill Typed DataSet     "

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill
	''' an existing strongly-typed DataSet.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="lngAddressTypeID"></param>
	Friend Shared Function GetRecord( _
			ByVal scConnection As SqlConnection, _
			ByVal lngAddressTypeID As Long _
			) As clsDsxAddressTypes

		' Everything thrown inside this Try is caught below, including errors the method raises
		' itself. ThreadAbortException passes through unchanged. Every other exception comes out
		' as an ApplicationException that carries the method name and keeps the original as
		' InnerException.
		Try

			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID"

			' No transaction is bound here, so this overload fits a connection with no pending
			' local transaction. SqlClient refuses to run a command on a connection whose open
			' transaction the command is not enlisted in.
			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue infers bigint from the Long, and the ID travels only as a parameter
				' value, never inside the SQL text.
				cmd.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				' Fill opens the connection if it is closed and closes it again afterward, so the
				' caller may pass it open or closed.
				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim ds As New clsDsxAddressTypes
					' Naming the table makes Fill load rows into the DataSet's existing
					' xAddressTypes table. Any other name would make Fill create a separate
					' untyped table instead.
					da.Fill(ds, "xAddressTypes")

					' Returning from inside the Using blocks still disposes the adapter and
					' command. If no row has the ID, the DataSet comes back with an empty table,
					' not Nothing.
					Return ds

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' Rethrown as is, so the general handler below does not report a thread abort as a
			' data error.
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetRecord: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill
	''' an existing strongly-typed DataSet.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetRecord( _
			ByVal scConnection As SqlConnection, _
			ParamArray aspParams As SqlParameter() _
			) As clsDsxAddressTypes

		Try

			' Holds one condition per parameter. They are joined with AND, so each supplied
			' parameter narrows the result further.
			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' The parameter name doubles as the column name. A name lacking the leading @ is
			' refused before any SQL runs, and that refusal is itself wrapped by the catch below.
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' Trim removes @ from both ends to give the bracketed column. The full name stays
				' as the placeholder bound to the same SqlParameter, so @AddressTypeName becomes
				' [AddressTypeName] = @AddressTypeName.
				collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
					"] = " & sp.ParameterName)
			Next
			' With no parameters the list stays empty and no WHERE is added, so every row of the
			' table is returned.
			If collParams.Count > 0 Then
				' For @AddressTypeName and @AddressTypeShow the SQL ends with WHERE
				' [AddressTypeName] = @AddressTypeName AND [AddressTypeShow] = @AddressTypeShow.
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
				' The caller's own SqlParameter objects are added to this command. A SqlParameter
				' already held by another command's collection is rejected with ArgumentException,
				' so each call needs instances that no other command holds.
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim ds As New clsDsxAddressTypes
					da.Fill(ds, "xAddressTypes")

					Return ds

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetRecord: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill
	''' an existing strongly-typed DataSet, checking for LIKE parameter values.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetRecordLike( _
			ByVal scConnection As SqlConnection, _
			ParamArray aspParams As SqlParameter() _
			) As clsDsxAddressTypes

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' String values are matched with LIKE, so the caller can put wildcards in the
				' value. For example, @AddressTypeName set to "Home%" matches every name starting
				' with Home. Any other value, including Nothing or DBNull, gets plain equality.
				If TypeOf (sp.Value) Is String Then
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] LIKE " & sp.ParameterName)
				Else
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] = " & sp.ParameterName)
				End If
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim ds As New clsDsxAddressTypes
					da.Fill(ds, "xAddressTypes")

					Return ds

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetRecord: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

#End Region

#Region "     Fill DataRow     "

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataRow.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction _
			) As clsDbxAddressTypes.clsDrxAddressTypes

		' Stays Nothing unless the query returns a row, so Nothing is how callers learn nothing
		' was found.
		Dim drReturn As clsDbxAddressTypes.clsDrxAddressTypes = Nothing

		Try

			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Binding stTransaction enlists the command in the caller's open transaction, which
			' SqlClient requires while one is pending. The read then sees that transaction's own
			' uncommitted changes.
			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					' Filling the typed table gives its rows the clsDrxAddressTypes type, which is
					' what lets the CType below succeed.
					Using dt As New clsDbxAddressTypes.clsDtxAddressTypes

						da.Fill(dt)
						' Only the first row is kept. This overload has neither WHERE nor ORDER
						' BY, so which row comes first is up to the server.
						If dt.Rows.Count > 0 Then
							drReturn = _
								CType(dt.Rows(0), clsDbxAddressTypes.clsDrxAddressTypes)
						End If

					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataRow: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

		' Reached only after a read that did not throw, because every failure leaves through one
		' of the throws above.
		Return drReturn

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataRow.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDrxAddressTypes

		Dim drReturn As clsDbxAddressTypes.clsDrxAddressTypes = Nothing

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' Same mapping of parameter name to column as in GetRecord, with each condition ANDed.
			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
					"] = " & sp.ParameterName)
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Using dt As New clsDbxAddressTypes.clsDtxAddressTypes

						da.Fill(dt)
						' When several rows match, all but the first are dropped without notice,
						' and with no match the result stays Nothing.
						If dt.Rows.Count > 0 Then
							drReturn = _
								CType(dt.Rows(0), clsDbxAddressTypes.clsDrxAddressTypes)
						End If

					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataRow: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

		Return drReturn

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataRow.
	''' checking for LIKE parameter values.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataRowLike( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDrxAddressTypes

		Dim drReturn As clsDbxAddressTypes.clsDrxAddressTypes = Nothing

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' Strings use LIKE and other values use =, as in GetRecordLike. A wildcard value
				' can match many rows, but only the first one is returned.
				If TypeOf (sp.Value) Is String Then
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] LIKE " & sp.ParameterName)
				Else
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] = " & sp.ParameterName)
				End If
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Using dt As New clsDbxAddressTypes.clsDtxAddressTypes

						da.Fill(dt)
						If dt.Rows.Count > 0 Then
							drReturn = _
								CType(dt.Rows(0), clsDbxAddressTypes.clsDrxAddressTypes)
						End If

					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataRow: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

		Return drReturn

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataRow.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="lngAddressTypeID"></param>
	Friend Shared Function GetDataRow( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal lngAddressTypeID As Long _
			) As clsDbxAddressTypes.clsDrxAddressTypes

		Dim drReturn As clsDbxAddressTypes.clsDrxAddressTypes = Nothing

		Try

			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] WHERE [AddressTypeID] = @AddressTypeID"

			' Same ID lookup as the first GetRecord, but it runs inside the caller's transaction
			' and hands back the row instead of a DataSet.
			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddWithValue("@AddressTypeID", lngAddressTypeID)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Using dt As New clsDbxAddressTypes.clsDtxAddressTypes

						da.Fill(dt)
						' A missing ID leaves drReturn as Nothing. A present ID gives at most the
						' first matching row.
						If dt.Rows.Count > 0 Then
							drReturn = _
								CType(dt.Rows(0), clsDbxAddressTypes.clsDrxAddressTypes)
						End If

					End Using
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataRow: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

		Return drReturn

	End Function

#End Region

#Region "     Fill DataTable     "

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataTable.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			' The transaction is bound as in GetDataRow. This overload reads the whole table with
			' no filter or order.
			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					' The caller receives a new table on every call. It is empty, not Nothing,
					' when xAddressTypes has no rows.
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' In a Transaction, fill a strongly-typed DataTable.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="strOrderBy">Comma-delimited list of DB fields to sort by.</param>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			' The pattern admits only word characters, whitespace, square brackets, commas and
			' periods. "[AddressTypeName] DESC, AddressTypeID" passes, while anything with
			' parentheses, quotes or semicolons is refused before it reaches the SQL text. An
			' empty string also matches and leaves a bare ORDER BY that the server rejects.
			' Nothing makes IsMatch throw ArgumentNullException, which the catch wraps like every
			' other error.
			If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If

			' strOrderBy is concatenated as written, so the names in it must be columns the server
			' can resolve for this query.
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes] ORDER BY " & _
				strOrderBy

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill a strongly-typed DataTable.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' Each parameter adds an equality condition on the column named after it, and the
				' conditions are ANDed.
				collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
					"] = " & sp.ParameterName)
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					' With an empty ParamArray the result is the whole table, the same as the
					' two-argument overload.
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill a strongly-typed DataTable.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="strOrderBy">Comma-delimited list of DB fields to sort by.</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
					"] = " & sp.ParameterName)
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If
			' The sort check runs after the WHERE clause is built but still before any SQL
			' executes. ORDER BY is appended last because it must follow WHERE.
			If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If
			' For @AddressTypeShow and "AddressTypeName" the SQL ends with WHERE [AddressTypeShow]
			' = @AddressTypeShow ORDER BY AddressTypeName.
			strSQL &= " ORDER BY " & strOrderBy

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				' Parameters are bound only after the whole text is final, and every placeholder
				' in the WHERE clause has its matching SqlParameter here.
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes".
	''' Fill a strongly-typed DataTable, checking for LIKE parameter values.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataTableLike( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' Strings get LIKE so wildcard patterns work, and every other value type gets =. A
				' mixed call such as "%Office%" plus a Boolean for @AddressTypeShow yields
				' [AddressTypeName] LIKE @AddressTypeName AND [AddressTypeShow] =
				' @AddressTypeShow.
				If TypeOf (sp.Value) Is String Then
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] LIKE " & sp.ParameterName)
				Else
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] = " & sp.ParameterName)
				End If
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					' Returns every row matching all conditions, unsorted, in a new typed table.
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

	''' <summary>SELECT all fields from the table "xAddressTypes". Fill a strongly-typed DataTable.</summary>
	''' <param name="scConnection">SqlConnection</param>
	''' <param name="stTransaction">SqlTransaction</param>
	''' <param name="strOrderBy">Comma-delimited list of DB fields to sort by.</param>
	''' <param name="aspParams"></param>
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ParamArray aspParams As SqlParameter() _
			) As clsDbxAddressTypes.clsDtxAddressTypes

		Try

			Dim collParams As New List(Of String)
			Dim strSQL As String = _
				"SELECT [AddressTypeID], [AddressTypeName], [AddressTypeShow] FROM [xAddressTypes]"

			For Each sp As SqlParameter In aspParams
				If Not sp.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
				End If
				' The LIKE-or-equals choice depends on the runtime type of each value, not on its
				' declared SqlDbType, so an Integer value always gets =.
				If TypeOf (sp.Value) Is String Then
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] LIKE " & sp.ParameterName)
				Else
					collParams.Add("[" & sp.ParameterName.Trim(New Char() {"@"c}) & _
						"] = " & sp.ParameterName)
				End If
			Next
			If collParams.Count > 0 Then
				strSQL &= " WHERE " & Join(collParams.ToArray, " AND ")
			End If
			' Same sort-string check as GetDataTableSort, done after the WHERE clause so the ORDER
			' BY lands at the end.
			If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\s,\.]*$") Then
				Throw New ArgumentException("Invalid sort expression: " & strOrderBy)
			End If
			' For "%Home%" on @AddressTypeName sorted by "AddressTypeID DESC", the SQL ends with
			' WHERE [AddressTypeName] LIKE @AddressTypeName ORDER BY AddressTypeID DESC.
			strSQL &= " ORDER BY " & strOrderBy

			Using cmd As System.Data.SqlClient.SqlCommand = New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)

				Using da As System.Data.SqlClient.SqlDataAdapter = New System.Data.SqlClient.SqlDataAdapter(cmd)

					Dim dt As New clsDbxAddressTypes.clsDtxAddressTypes

					da.Fill(dt)
					' The filled table keeps the server's sorted order and belongs to the caller.
					Return dt

				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New System.ApplicationException( _
				"clsDbxAddressTypes.GetDataTable: " & _
				"Error retrieving data from table ""xAddressTypes"": " & _
				ex.Message, ex)
		End Try

	End Function

#End Region

#End Region 'READ

End Class
