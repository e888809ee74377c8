' Reads the xAttachmentType table into the typed objects of clsDbxAttachmentType: a dataset, a
' table or a single row. Every query selects the same two columns. Where filters are given, a
' WHERE clause is built from the SqlParameter names, so a parameter named @X filters column [X],
' using = or, in the Like variants, LIKE for string values. The Sort variants pass the caller's
' sort text through BuildOrderBy, which checks each term against the typed table's columns before
' it reaches the SQL. GetRecord and GetRecordLike run on the connection alone, while the rest
' attach the given transaction to the command. Each query method rethrows thread aborts unchanged
' and wraps any other failure in an ApplicationException that keeps the original as its inner
' exception.
Imports System.Data.SqlClient

Partial Friend Class clsDbxAttachmentType

#Region " GetRecord "


	'''<summary>Retrieve a record</summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachmentType

		' Builds the query from the parameters and fills a new typed dataset that the caller then
		' owns. This overload takes no transaction, so the command is not enlisted in one. If the
		' connection has a pending local transaction, SqlClient throws when the command runs, and
		' the overloads that take a transaction are needed instead.
		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				' The name supplies both the column and the placeholder, so it is checked first.
				' The exception thrown here is caught by the handler below and rewrapped, so
				' callers see an ApplicationException with this message in its inner exception.
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				' Trim removes '@' from both ends of the name to get the column, so
				' @AttachmentTypeID gives "[AttachmentTypeID] = @AttachmentTypeID". The column
				' comes only from the parameter name and is not looked up in the table here, so a
				' wrong name fails at the server when the query runs.
				astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "] = " & _
					param.ParameterName)
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				' Clauses join with AND, so a row must match every filter. Two parameters @A and
				' @B give " WHERE [A] = @A AND [B] = @B". With no parameters the WHERE is skipped
				' and all rows are returned.
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection)
				' The caller's own SqlParameter objects are added, so their names match the
				' placeholders built above. SqlClient throws if any of them is already held by
				' another command's parameter collection.
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dsData As New clsDsxAttachmentType
					' Fill opens the connection if it is closed and closes it again afterwards. It
					' loads the rows into the dataset's table named xAttachmentType.
					sdaAdapter.Fill(dsData, "xAttachmentType")
					' Returning inside the Using blocks still disposes the adapter and command.
					' The dataset itself is not disposed and passes to the caller.
					Return dsData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			' Thread aborts are rethrown unchanged so they keep their type instead of being
			' wrapped as below.
			Throw
		Catch ex As Exception
			' Any other failure is wrapped with the table name, and the original is kept as
			' InnerException. This covers the name check above, server errors and connection
			' errors alike.
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetRecord: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


	'''<summary>Retrieve a record using comparisons that allow for LIKE, instead of just =,
	''' from the tables clsDbxAttachmentType.<list type="bullet">
	''' <item>Will return records based on LIKE comparisons instead of just =</item>
	''' </list></summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDsxAttachmentType

		' Same flow as GetRecord, except that string values are compared with LIKE. Any wildcards
		' must come from the value itself, since none are added here.
		Try
			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				'Add LIKE for strings
				If TypeOf param.Value Is String Then
					' A string value such as "Inv%" gives "[AttachmentTypeDescription] LIKE
					' @AttachmentTypeDescription", which matches descriptions starting with Inv.
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & param.ParameterName)
				Else
					' Non-string values use =, and so do Nothing and DBNull, since TypeOf is False
					' for them. Under the default ANSI_NULLS setting, = never matches a NULL
					' column, so a DBNull value returns no rows for that filter.
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" & _
						" = " & param.ParameterName)
				End If
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dsData As New clsDsxAttachmentType
					sdaAdapter.Fill(dsData, "xAttachmentType")
					Return dsData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetRecord: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


#End Region

#Region " GetDataRow "


	'''<summary>Retrieves a single instance of clsDrxAttachmentType from table, xAttachmentType</summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbxAttachmentType.clsDrxAttachmentType

		' Starts as Nothing so that an empty result returns Nothing rather than a row; callers
		' must check for it.
		Dim drxData As clsDbxAttachmentType.clsDrxAttachmentType = Nothing

		Try

			' With no WHERE and no ORDER BY, the whole table is read and only the first row is
			' kept. SQL leaves the row order unspecified, so which row comes back is up to the
			' server unless the table holds at most one row.
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
			' Attaching the transaction lets the read run on a connection with a pending
			' transaction and see that transaction's own uncommitted changes. Passing Nothing runs
			' the read outside any transaction.
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					' The filled table is disposed on leaving, but the returned row still refers
					' to it through its Table property.
					Using dtxTable As New clsDbxAttachmentType.clsDtxAttachmentType
						sdaAdapter.Fill(dtxTable)
						If dtxTable.Rows.Count > 0 Then
							' Only the first row is kept and any further rows are dropped. The
							' cast expects the typed table's rows to be of the typed row class.
							drxData = DirectCast(dtxTable.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
						End If
					End Using
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataRow: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

		' On a normal run this returns either the first row or Nothing when the query found no
		' rows.
		Return drxData

	End Function


	'''<summary>Retrieve a single record from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDrxAttachmentType

		' Filters by equality on each parameter as GetRecord does, but inside the given
		' transaction, and returns only the first matching row. With no parameters it behaves like
		' the overload above.
		Dim drxData As clsDbxAttachmentType.clsDrxAttachmentType = Nothing

		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "] = " & _
					param.ParameterName)
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Using dtxTable As New clsDbxAttachmentType.clsDtxAttachmentType
						sdaAdapter.Fill(dtxTable)
						If dtxTable.Rows.Count > 0 Then
							' When several rows match, only one is returned, and which one is not
							' fixed because the query has no ORDER BY.
							drxData = DirectCast(dtxTable.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
						End If
					End Using
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataRow: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

		Return drxData

	End Function


	'''<summary>Retrieve a single record from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataRowLike( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDrxAttachmentType

		' Combines the LIKE rule of GetRecordLike with the single-row result of GetDataRow. A
		' pattern such as "%a%" can match many rows, and only one of them comes back.
		Dim drxData As clsDbxAttachmentType.clsDrxAttachmentType = Nothing

		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException( _
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				'Add LIKE for strings
				If TypeOf param.Value Is String Then
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" & _
						" LIKE " & param.ParameterName)
				Else
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" & _
						" = " & param.ParameterName)
				End If
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Using dtxTable As New clsDbxAttachmentType.clsDtxAttachmentType
						sdaAdapter.Fill(dtxTable)
						If dtxTable.Rows.Count > 0 Then
							drxData = DirectCast(dtxTable.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
						End If
					End Using
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataRow: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

		Return drxData

	End Function


	'''<summary>Retrieves a single instance of clsDrxAttachmentType from table, xAttachmentType, by AttachmentTypeID</summary>
	Friend Shared Function GetDataRow( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction, _
		ByVal lngAttachmentTypeID As Long) As clsDbxAttachmentType.clsDrxAttachmentType

		Dim drxData As clsDbxAttachmentType.clsDrxAttachmentType = Nothing

		Try

			' A fixed query with a single named placeholder, so only the ID value varies.
			' AddWithValue infers BigInt from the Long argument.
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Using dtxTable As New clsDbxAttachmentType.clsDtxAttachmentType
						sdaAdapter.Fill(dtxTable)
						If dtxTable.Rows.Count > 0 Then
							' Rows are matched on AttachmentTypeID with =, the first match is
							' returned, and Nothing comes back when the ID is absent.
							drxData = DirectCast(dtxTable.Rows(0), clsDbxAttachmentType.clsDrxAttachmentType)
						End If
					End Using
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataRow: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

		Return drxData

	End Function


#End Region

#Region " GetDataTable "


	'''<summary>Retrieves all instance of clsDtxAttachmentType from table, xAttachmentType</summary>
	Friend Shared Function GetDataTable( _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbxAttachmentType.clsDtxAttachmentType

		Try

			' Reads every row of the table into a new typed table owned by the caller. An empty
			' source table yields a table with zero rows, not Nothing.
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


	'''<summary>Returns a sorted view of table, xAttachmentType</summary>
	Friend Shared Function GetDataTableSort( _
		ByVal strOrderBy As String, _
		ByVal scConnection As SqlConnection, _
		ByVal stTransaction As SqlTransaction) As clsDbxAttachmentType.clsDtxAttachmentType
		
		Try

			' BuildOrderBy runs inside the Try, so bad sort text throws before any SQL is sent and
			' reaches the caller wrapped as an ApplicationException. Nothing or an empty string
			' fails the same way, since this overload requires a sort.
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] ORDER BY " & BuildOrderBy(strOrderBy)
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try
		
	End Function


	'''<summary>Retrieve a couple records from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataTable(
		ByVal scConnection As SqlConnection,
		ByVal stTransaction As SqlTransaction,
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDtxAttachmentType

		' Returns every row that matches all the equality filters, read inside the given
		' transaction. With no parameters it returns the whole table like the overload above.
		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "] = " &
					param.ParameterName)
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ &
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


	'''<summary>Retrieve a couple records from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataTableSort(
		ByVal strOrderBy As String,
		ByVal scConnection As SqlConnection,
		ByVal stTransaction As SqlTransaction,
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDtxAttachmentType

		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "] = " &
					param.ParameterName)
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If
			' ORDER BY is appended only after the WHERE part, since SQL requires it last. With no
			' parameters the result is the full table, sorted.
			strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ &
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


	'''<summary>Retrieve a couple records from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataTableLike(
		ByVal scConnection As SqlConnection,
		ByVal stTransaction As SqlTransaction,
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDtxAttachmentType

		' Like GetDataTable with parameters, but string values use LIKE. A value of "%" therefore
		' matches every non-NULL value in that column.
		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				'Add LIKE for strings
				If TypeOf param.Value Is String Then
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" &
						" LIKE " & param.ParameterName)
				Else
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" &
						" = " & param.ParameterName)
				End If
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ &
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function


	'''<summary>Retrieve a couple records from table, xAttachmentType, based on a parameter</summary>
	Friend Shared Function GetDataTableLikeSort(
		ByVal strOrderBy As String,
		ByVal scConnection As SqlConnection,
		ByVal stTransaction As SqlTransaction,
		ByVal ParamArray aspParams() As SqlParameter) As clsDbxAttachmentType.clsDtxAttachmentType

		Try

			'Start with a list different where clauses
			Dim astrWhereClauses As New List(Of String)
			Dim strSQL As String
			strSQL = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

			'Add to the where clauses for each value passed in
			For Each param As SqlParameter In aspParams
				If Not param.ParameterName.StartsWith("@") Then
					Throw New ApplicationException(
						"Parameter name missing leading '@'. Parameter: " & param.ParameterName)
				End If

				'Add LIKE for strings
				If TypeOf param.Value Is String Then
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" &
						" LIKE " & param.ParameterName)
				Else
					astrWhereClauses.Add("[" & param.ParameterName.Trim("@"c) & "]" &
						" = " & param.ParameterName)
				End If
			Next

			'Append where clauses
			If astrWhereClauses.Count > 0 Then
				strSQL &= " WHERE " & Join(astrWhereClauses.ToArray, " AND ")
			End If

			' The sort text is validated and appended after the filters, so the result is that of
			' GetDataTableLike in the requested order.
			strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)
			'Create command and assign parameters
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
				scmCommand.Parameters.AddRange(aspParams)

				'Fill dataset
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException(
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ &
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function

	
	'''<summary>Retrieves instances of clsDtxAttachmentType from table, xAttachmentType, by AttachmentTypeID</summary>
	Friend Shared Function GetDataTable(
		ByVal scConnection As SqlConnection,
		ByVal stTransaction As SqlTransaction,
		ByVal lngAttachmentTypeID As Long) As clsDbxAttachmentType.clsDtxAttachmentType

		Try

			' Returns a table rather than a row; when no row has the ID, the table is empty.
			Dim strSQL As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"
			Using scmCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
				Using sdaAdapter As New SqlDataAdapter(scmCommand)
					Dim dtxData As New clsDbxAttachmentType.clsDtxAttachmentType
					sdaAdapter.Fill(dtxData)
					Return dtxData
				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbxAttachmentType.GetDataTable: Error retrieving data from table """ & _
				"xAttachmentType" & """: " & ex.Message, ex)
		End Try

	End Function

	'''<summary>Builds an ORDER BY list from column names of table, xAttachmentType, each optionally followed by ASC or DESC</summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String

		' Nothing and the empty string are refused here. Whitespace-only text passes this check
		' but leaves a term with no parts below, so it is refused there.
		If String.IsNullOrEmpty(strOrderBy) Then
			Throw New ArgumentException("Sort expression is empty.", "strOrderBy")
		End If

		Dim astrTerms As New List(Of String)
		' A new, unfilled typed table is created only for its column set, which is the list of
		' names allowed in the ORDER BY.
		Using dtxColumns As New clsDbxAttachmentType.clsDtxAttachmentType
			' Each comma-separated term is handled on its own. An empty term, as in "A,,B" or a
			' trailing comma, splits into no parts and is refused.
			For Each strTerm As String In strOrderBy.Split(","c)
				' Splitting on spaces, tabs and line breaks with empty entries removed turns "
				' AttachmentTypeID   desc " into two parts. A third word, as in "A DESC X", is
				' refused.
				Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
				If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
					Throw New ArgumentException("Invalid sort expression: " & strOrderBy, "strOrderBy")
				End If

				Dim strColumn As String = astrParts(0)
				' Brackets are stripped only when both are present, so "[AttachmentTypeID]"
				' becomes "AttachmentTypeID". "[AttachmentTypeID" is kept as it is and then fails
				' the lookup, and "[]" becomes empty and fails too.
				If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
					strColumn = strColumn.Substring(1, strColumn.Length - 2)
				End If
				' DataColumnCollection.Contains matches names without regard to case, so
				' "attachmenttypeid" is accepted.
				If Not dtxColumns.Columns.Contains(strColumn) Then
					Throw New ArgumentException("Invalid sort column: " & strColumn, "strOrderBy")
				End If

				' The column's own ColumnName is written instead of the caller's text, so only
				' defined column names, in their defined spelling and always bracketed, reach the
				' SQL.
				Dim strTermSQL As String = "[" & dtxColumns.Columns(strColumn).ColumnName & "]"
				If astrParts.Length = 2 Then
					' The direction is compared upper-cased, so "desc" and "Desc" both give DESC,
					' and any other word is refused. With a single part no direction is written,
					' and SQL Server sorts ascending.
					Dim strDirection As String = astrParts(1).ToUpperInvariant()
					If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then
						Throw New ArgumentException("Invalid sort direction: " & astrParts(1), "strOrderBy")
					End If
					strTermSQL &= " " & strDirection
				End If
				astrTerms.Add(strTermSQL)
			Next
		End Using

		' Terms keep the caller's order. For example, "attachmenttypeid desc,
		' [AttachmentTypeDescription]" returns "[AttachmentTypeID] DESC,
		' [AttachmentTypeDescription]", provided the typed table defines both columns.
		Return String.Join(", ", astrTerms.ToArray())

	End Function

	#End Region
		
End Class
