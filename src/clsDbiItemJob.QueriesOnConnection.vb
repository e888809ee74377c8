' Reads rows of the [iItemJob] table through a caller-supplied SqlConnection and returns them
' either as a clsDtiItemJob filled directly or as a clsDsiItemJob whose "iItemJob" table is
' filled. Each function builds one SELECT of the same eight columns and adds a WHERE clause,
' either from a single ItemJobID Guid or from caller parameters. Some functions also add an ORDER
' BY string, which must first pass EnsureSafeOrderBy. The "Like" variants compare string-valued
' parameters with LIKE and all others with =, while the other parameter variants always use =.
' Every function rethrows a ThreadAbortException unchanged and wraps any other error in an
' ApplicationException that keeps the original as its inner exception.
Imports System.Text.RegularExpressions
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiItemJob

	#Region " SELECT "

	Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiItemJob.clsDtiItemJob
		Try
			' Holds one predicate per parameter, in argument order; they are joined with AND, so a
			' row must satisfy all of them to be returned.
			Dim astrCriteria As New List(Of String)
			' The column list is fixed and identical in every function here, so the filled table
			' always has these eight columns whatever filter is applied.
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				' The name serves both as the placeholder written into the SQL and, stripped, as
				' the column name, so it must carry the '@' for the text and the bound parameter
				' to line up.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' Only a String value gets LIKE, so the caller must put any % or _ wildcards in
				' the value itself; without them the value is matched as written. Guid and numeric
				' values take the = branch.
				If TypeOf spParam.Value Is String Then
					' Trim strips '@' from both ends of the name, so "@SerialNumber" becomes the
					' bracketed column [SerialNumber].
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' WHERE is added only when at least one predicate exists, so an empty ParamArray
			' leaves the unfiltered SELECT.
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' The caller's own parameter objects are attached, binding each placeholder
				' written into the WHERE text to its value.
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					' A new table is created on each call and assigned to the function name, which
					' is what the function returns once the Using blocks have disposed the adapter
					' and command.
					GetDataTableLike = New clsDtiItemJob
					' Fill opens the connection if it is closed and closes it again afterward; a
					' connection passed in already open is left open for the caller.
					da.Fill(GetDataTableLike)
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			' A thread abort is rethrown as is, so the general handler below does not wrap it in
			' an ApplicationException.
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Filters exactly as GetDataTableLike does, then sorts by strOrderBy. The sort string is raw
	''' SQL text, not a bound parameter, so it is validated before being appended.
	''' </summary>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiItemJob.clsDtiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				If TypeOf spParam.Value Is String Then
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			' The criteria must be complete before ORDER BY is appended, because SQL requires
			' WHERE to come before ORDER BY.
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Append ORDER BY
			EnsureSafeOrderBy(strOrderBy)
			' Example: strOrderBy "JobID DESC, ItemID" produces "... WHERE ... ORDER BY JobID
			' DESC, ItemID".
			strSQL &= " ORDER BY " & strOrderBy

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataTableLikeSort = New clsDtiItemJob
					da.Fill(GetDataTableLikeSort)
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemJobID As Guid) As clsDbiItemJob.clsDtiItemJob
		Try
			' Setup the command
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue infers the parameter's SQL type from the Guid value.
				cmmCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataTable = New clsDtiItemJob
					da.Fill(GetDataTable)
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Keyed fetch with a sort. The check runs inside the Try, so an invalid sort string reaches
	''' the caller as an ApplicationException wrapped in a second ApplicationException.
	''' </summary>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemJobID As Guid) As clsDbiItemJob.clsDtiItemJob
		Try
			' Setup the command
			EnsureSafeOrderBy(strOrderBy)
			' ORDER BY goes after the fixed WHERE on the key, so no separate criteria step is
			' needed here.
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID ORDER BY " & strOrderBy
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataTableSort = New clsDtiItemJob
					da.Fill(GetDataTableSort)
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataTable: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Loads the entire table, unfiltered, into a new clsDsiItemJob.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemJob
		Try
			' Setup the command
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSet = New clsDsiItemJob
					' Rows go into the dataset table named "iItemJob"; Fill adds a table by that
					' name if the dataset does not already have one.
					da.Fill(GetDataSet, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Loads the entire table sorted by strOrderBy, which is validated before it is concatenated.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiItemJob
		Try
			' Setup the command
			EnsureSafeOrderBy(strOrderBy)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] ORDER BY " & strOrderBy
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSetSort = New clsDsiItemJob
					' Fill keeps the row order returned by the query, so the table's rows follow
					' the ORDER BY.
					da.Fill(GetDataSetSort, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	''' <summary>
	''' Unlike the Like variants, every parameter here becomes an = comparison whatever its value
	''' type, so a string such as "AB%" matches only that literal text.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' Equality only: there is no type test, so string values are never compared with
				' LIKE in this overload.
				astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			' As elsewhere, an empty ParamArray gives an unfiltered query, returning the whole
			' table.
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSet = New clsDsiItemJob
					da.Fill(GetDataSet, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	''' <summary>
	''' Equality filtering as in the parameter overload of GetDataSet, followed by a validated ORDER
	''' BY appended after the criteria.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' Each predicate is an exact match, e.g. @ItemID gives "[ItemID] = @ItemID".
				astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Append ORDER BY
			EnsureSafeOrderBy(strOrderBy)
			' Appended only after the WHERE text is complete, keeping the clauses in valid SQL
			' order.
			strSQL &= " ORDER BY " & strOrderBy

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSetSort = New clsDsiItemJob
					da.Fill(GetDataSetSort, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Applies the same LIKE and = rules as GetDataTableLike, but fills the "iItemJob" table inside
	''' a new clsDsiItemJob instead of returning a bare table.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' A String value gets LIKE and any other type gets =, so one call can mix pattern
				' and exact filters.
				If TypeOf spParam.Value Is String Then
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSetLike = New clsDsiItemJob
					da.Fill(GetDataSetLike, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	''' <summary>
	''' Like filtering as in GetDataSetLike, plus a validated ORDER BY appended after the WHERE
	''' clause.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				If TypeOf spParam.Value Is String Then
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Append ORDER BY
			EnsureSafeOrderBy(strOrderBy)
			' The sort text reaches SQL only after EnsureSafeOrderBy accepted it; a rejected
			' string raises an exception before any command is created.
			strSQL &= " ORDER BY " & strOrderBy

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSetLikeSort = New clsDsiItemJob
					da.Fill(GetDataSetLikeSort, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	''' <summary>
	''' Keyed fetch into a clsDsiItemJob; the result holds every row with that ItemJobID, or none if
	''' there is no match.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemJobID As Guid) As clsDsiItemJob
		Try
			' Setup the command
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSet = New clsDsiItemJob
					da.Fill(GetDataSet, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Same keyed fetch as above, sorted by the validated strOrderBy.
	''' </summary>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemJobID As Guid) As clsDsiItemJob
		Try
			' Setup the command
			EnsureSafeOrderBy(strOrderBy)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID ORDER BY " & strOrderBy
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				' The Guid is bound as a parameter; only the sort text is concatenated into the
				' SQL.
				cmmCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetDataSetSort = New clsDsiItemJob
					da.Fill(GetDataSetSort, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetDataSet: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Runs the same query as GetDataSet(connection, Guid) and fills the same dataset table; only
	''' the wording of the error message differs.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal guidItemJobID As Guid) As clsDsiItemJob
		Try
			' Setup the command
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob] WHERE [ItemJobID] = @ItemJobID"
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddWithValue("@ItemJobID", guidItemJobID)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetRecord = New clsDsiItemJob
					' No row-count check is made, so an unmatched key returns a dataset whose
					' "iItemJob" table has no rows, not Nothing.
					da.Fill(GetRecord, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetRecord: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function


	''' <summary>
	''' Exact-match lookup by any combination of columns, with every parameter compared using = and
	''' the predicates joined with AND.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemJob
		Try
			Dim astrCriteria As New List(Of String)
			Dim strSQL As String = "SELECT [ItemJobID], [InventoryRemoveID], [JobID], [InventoryRemoveQuantity], [InventoryRemoveJobNo], [SerialNumber], [ItemID], [InventoryID] FROM [iItemJob]"

			' Append WHERE if parameters passed in.
			For Each spParam As SqlClient.SqlParameter In aspParams
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw (New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName))
				End If
				' No type test here: strings are compared exactly, not with LIKE.
				astrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
			Next
			If astrCriteria.Count > 0 Then strSQL &= " WHERE " & String.Join(" AND ", astrCriteria.ToArray)

			' Setup the command
			Using cmmCommand As New SqlClient.SqlCommand(strSQL, scConnection)
				cmmCommand.Parameters.AddRange(aspParams)

				' Create the data adapter, and fill the data structure
				Using da As New SqlClient.SqlDataAdapter(cmmCommand)
					GetRecord = New clsDsiItemJob
					' If the criteria match several rows, all of them are loaded; nothing limits
					' the result to one record.
					da.Fill(GetRecord, "iItemJob")
				End Using
			End Using

		Catch thrd As Threading.ThreadAbortException
			Throw

		Catch exc As Exception
			' Wrap the exception.
			Throw (New ApplicationException("clsDbiItemJob.GetRecord: Error retrieving data from table ""iItemJob"": " & exc.Message, exc))

		End Try

	End Function

	' Allows only column names, optionally qualified or bracketed, each with an optional ASC/DESC.
	Private Shared Sub EnsureSafeOrderBy(ByVal strOrderBy As String)
		' A null or empty string returns without running the pattern check and without raising.
		If String.IsNullOrEmpty(strOrderBy) Then Return
		' Accepts one or more comma-separated items, each an optionally bracketed identifier,
		' optionally preceded by "qualifier.", then optional ASC or DESC in any case, with
		' surrounding whitespace. Example: "[JobID] desc, i.ItemID" passes; "JobID + 1" fails
		' because '+' is not a word character.
		If Not Regex.IsMatch(strOrderBy, "^\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*(\[?\w+\]?\.)?\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
			' Each caller invokes this inside its own Try, so the exception reaches the caller
			' wrapped with the table's error text.
			Throw (New ApplicationException("Invalid ORDER BY clause: " & strOrderBy))
		End If
	End Sub

	#End Region


End Class
