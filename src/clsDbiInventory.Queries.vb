' Reads rows of the iInventory table into a typed DataTable (clsDtiInventory) or DataSet
' (clsDsiInventory), and every query selects the same ten columns. Rows are filtered either by an
' InventoryID key or by caller-supplied SqlParameters, whose names minus the '@' become column
' names; the Like variants compare String values with LIKE instead of =. Any sort text goes
' through BuildOrderBy, which admits only columns listed in mastrOrderByColumns. Every query opens
' its own connection from ApplicationVariables.gConnectionString, fills the result and disposes
' the connection. Failures other than ThreadAbortException come back as an ApplicationException
' that wraps the original error.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventory

	''' <summary>
	''' Sortable columns, in the same order as the SELECT lists below. BuildOrderBy rejects any
	''' column not listed here and emits the spelling stored here, so a column added to the queries
	''' can only be sorted on once it is also added to this array.
	''' </summary>
	Private Shared ReadOnly mastrOrderByColumns() As String = { _
	  "InventoryID", _
	  "InventoryMinStockQty", _
	  "InventoryMaxStockQty", _
	  "InventoryReorderStockQty", _
	  "InventoryPackedQty", _
	  "ItemID", _
	  "InventoryItemTrackingSelect", _
	  "InventoryInStockQty", _
	  "LocationID", _
	  "InventoryIsActive"}

	''' <summary>
	''' Turns a comma-separated sort expression into a checked ORDER BY list, where each term is a
	''' column and an optional ASC or DESC. For example " iInventory.itemid desc,[LocationID]"
	''' splits into "iInventory.itemid desc" and "[LocationID]". The first loses its prefix, matches
	''' ItemID and keeps DESC; the second loses its brackets. The result is "[ItemID] DESC,
	''' [LocationID]". An empty string or a trailing comma yields an empty term and throws.
	''' </summary>
	Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
		Dim astrTerms As New List(Of String)

		For Each strTerm As String In strOrderBy.Split(","c)
			' Any whitespace separates the column from the direction, and RemoveEmptyEntries makes
			' a run of spaces, tabs or line breaks count as one separator.
			Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
			' A term with more than two tokens, such as "ItemID DESC X", or with none, as between
			' two adjacent commas, fails the whole expression rather than being skipped.
			If astrParts.Length = 0 OrElse astrParts.Length > 2 Then
				Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
			End If
			Dim strColumn As String = astrParts(0)
			' Only this table's own qualifier is stripped, bracketed or not; a name qualified with
			' any other table keeps its prefix and then fails the whitelist lookup.
			For Each strPrefix As String In New String() {"[iInventory].", "iInventory."}
				If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then
					strColumn = strColumn.Substring(strPrefix.Length)
				End If
			Next
			' A bracketed name such as "[ItemID]" is unwrapped so it can be compared with the bare
			' names in the whitelist.
			If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
				strColumn = strColumn.Substring(1, strColumn.Length - 2)
			End If
			' The lookup ignores case, and the returned string is the whitelist's own entry, so
			' only text from mastrOrderByColumns, never the caller's spelling, is placed in the
			' SQL.
			Dim strMatch As String = Array.Find(mastrOrderByColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
			If strMatch Is Nothing Then
				Throw New ApplicationException("Invalid sort column: " & astrParts(0))
			End If
			Dim strTermSql As String = "[" & strMatch & "]"
			If astrParts.Length = 2 Then
				' Only ASC and DESC are accepted, and they are upper-cased. A term with no
				' direction is emitted without one, which SQL Server sorts ascending.
				If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
					strTermSql &= " " & astrParts(1).ToUpperInvariant()
				Else
					Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
				End If
			End If
			astrTerms.Add(strTermSql)
		Next

		' Terms keep the caller's order, which sets the sort priority.
		Return Join(astrTerms.ToArray, ", ")
	End Function

	''' <summary>Returns detail records in table "iInventory" that satisfy the specified criteria.</summary>
	''' <remarks>For "LIKE" criteria, specify the wildcard(s) ("%") as part of the criteria parameter</remarks>
	''' <param name="aspParams">
	''' Optional list of Sql parameters to use for SELECT query WHERE clause criteria
	''' (test for equality, except for string test which uses LIKE).
	''' </param>
	''' <returns>clsDbiInventory.clsDtiInventory</returns>
	Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDbiInventory.clsDtiInventory
		' Builds a filtered and sorted query that uses LIKE for String parameters, and returns the
		' rows in a new clsDtiInventory table.
		Dim dtTable As clsDbiInventory.clsDtiInventory
		Dim astrCriteria As New List(Of String)
		Dim pParameter As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
			  "SELECT " & _
			  "[InventoryID], " & _
			  "[InventoryMinStockQty], " & _
			  "[InventoryMaxStockQty], " & _
			  "[InventoryReorderStockQty], " & _
			  "[InventoryPackedQty], " & _
			  "[ItemID], " & _
			  "[InventoryItemTrackingSelect], " & _
			  "[InventoryInStockQty], " & _
			  "[LocationID], " & _
			  "[InventoryIsActive] " & _
			  "FROM [iInventory]"

			' Each parameter becomes one criterion named after it. @ItemID holding 5 adds
			' "[ItemID] = @ItemID", while @InventoryItemTrackingSelect holding the String "A%"
			' adds "[InventoryItemTrackingSelect] LIKE @InventoryItemTrackingSelect", so the
			' caller supplies any % wildcards in the value.
			For Each pParameter In aspParams
				' The parameter name doubles as the placeholder in the SQL text, so it must start
				' with '@'. The throw is inside the Try, so the caller sees it wrapped by the
				' Catch below.
				If Not pParameter.ParameterName.StartsWith("@"c) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParameter.ParameterName)
				End If
				' Only a String value picks LIKE; numbers, Booleans, and a Value of Nothing or
				' DBNull take the equality branch.
				If TypeOf pParameter.Value Is String Then
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & pParameter.ParameterName)
				Else
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & pParameter.ParameterName)
				End If
			Next
			' With no parameters the WHERE clause is omitted and every row is read.
			If astrCriteria.Count > 0 Then
				strSQL &= " WHERE " & Join(astrCriteria.ToArray, " AND ")
			End If

			' The sort is validated before any connection opens. A bad sort expression therefore
			' costs no database round trip and surfaces as the wrapped ApplicationException.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

			' The Using blocks release the connection, command and adapter even when Open or Fill
			' throws.
			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					' The same parameter objects that named the criteria now supply the values, so
					' the names in the SQL text and in the collection match by construction.
					cmTable.Parameters.AddRange(aspParams)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						' The table is created only after the connection has opened. If Open
						' fails, nothing is assigned and the Catch throws instead.
						dtTable = New clsDbiInventory.clsDtiInventory()
						daCurrentItemAdapter.Fill(dtTable)
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			' A thread abort passes through unchanged instead of being wrapped into an
			' ApplicationException like the other errors.
			Throw
		Catch ex As Exception
			' The original exception is kept as InnerException and its message is appended, so the
			' cause stays visible even where only the message is shown.
			Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		' Any failure above throws, so dtTable is always set here. If nothing matches, the table
		' is empty, not Nothing.
		Return dtTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that match the key fields provided.</summary>
	''' <param name="lngInventoryID">Long (Int64) value containing the record identifier</param>
	''' <returns>clsDbiInventory.clsDtiInventory</returns>
	Friend Shared Function GetDataTable(ByVal lngInventoryID As Long) As clsDbiInventory.clsDtiInventory
		' Reads the rows whose InventoryID equals the given key, without sorting; no match yields
		' an empty table.
		Dim dtTable As clsDbiInventory.clsDtiInventory
		Dim strSQL As String

		Try
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory] " & _
			 "WHERE [InventoryID] = @InventoryID"

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					' Passing a Long makes AddWithValue infer a BigInt parameter. The key always
					' travels as a parameter and is never concatenated into the SQL.
					cmTable.Parameters.AddWithValue("@InventoryID", lngInventoryID)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dtTable = New clsDbiInventory.clsDtiInventory()
						daCurrentItemAdapter.Fill(dtTable)
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dtTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that match the key fields provided.</summary>
	''' <param name="lngInventoryID">Long (Int64) value containing the record identifier</param>
	''' <returns>clsDbiInventory.clsDtiInventory</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryID As Long) As clsDbiInventory.clsDtiInventory
		Dim dtTable As clsDbiInventory.clsDtiInventory
		Dim strSQL As String

		Try
			' BuildOrderBy runs while this string is being built. An invalid sort expression
			' therefore throws before any connection opens, and the Catch below wraps it.
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory] " & _
			 "WHERE [InventoryID] = @InventoryID " & _
			 "ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddWithValue("@InventoryID", lngInventoryID)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dtTable = New clsDbiInventory.clsDtiInventory()
						daCurrentItemAdapter.Fill(dtTable)
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataTable: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dtTable

	End Function

	''' <summary>Returns all detail records in table "iInventory".</summary>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSet() As clsDsiInventory
		' Reads every row, unfiltered and unsorted, into a new clsDsiInventory.
		Dim dsTable As clsDsiInventory
		Dim strSQL As String

		Try
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory]"

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						' Fill with the name "iInventory" loads rows into the DataSet table of
						' that name and creates that table if the DataSet lacks it. Every DataSet
						' method in this class fills under this same name.
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>Returns all detail records in table "iInventory".</summary>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventory
		' Reads every row with no WHERE clause, ordered by the validated sort expression.
		Dim dsTable As clsDsiInventory
		Dim strSQL As String

		Try
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory] " & _
			  "ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that satisfy the specified criteria.</summary>
	''' <param name="aspParams">Optional list of Sql parameters to use for SELECT query WHERE clause criteria (test for equality)</param>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Filters by the given parameters using = for every value type, strings included; only the
		' Like variants switch strings to LIKE.
		Dim dsTable As clsDsiInventory
		Dim astrCriteria As New List(Of String)
		Dim pParameter As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory]"

			For Each pParameter In aspParams
				If Not pParameter.ParameterName.StartsWith("@"c) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParameter.ParameterName)
				End If
				' A String value is compared with = here, so a % in it is matched literally rather
				' than as a wildcard.
				astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & pParameter.ParameterName)
			Next
			If astrCriteria.Count > 0 Then
				strSQL &= " WHERE " & Join(astrCriteria.ToArray, " AND ")
			End If

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddRange(aspParams)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that satisfy the specified criteria.</summary>
	''' <param name="aspParams">Optional list of Sql parameters to use for SELECT query WHERE clause criteria (test for equality)</param>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Applies the same equality filtering as the parameter overload of GetDataSet, followed by
		' the validated sort.
		Dim dsTable As clsDsiInventory
		Dim astrCriteria As New List(Of String)
		Dim pParameter As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
			 "SELECT " & _
			 "[InventoryID], " & _
			 "[InventoryMinStockQty], " & _
			 "[InventoryMaxStockQty], " & _
			 "[InventoryReorderStockQty], " & _
			 "[InventoryPackedQty], " & _
			 "[ItemID], " & _
			 "[InventoryItemTrackingSelect], " & _
			 "[InventoryInStockQty], " & _
			 "[LocationID], " & _
			 "[InventoryIsActive] " & _
			 "FROM [iInventory]"

			For Each pParameter In aspParams
				If Not pParameter.ParameterName.StartsWith("@"c) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParameter.ParameterName)
				End If
				astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & pParameter.ParameterName)
			Next
			If astrCriteria.Count > 0 Then
				strSQL &= " WHERE " & Join(astrCriteria.ToArray, " AND ")
			End If
			' ORDER BY must follow the WHERE clause, so it is appended after the criteria; with no
			' parameters it directly follows FROM.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddRange(aspParams)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that satisfy the specified criteria.</summary>
	''' <remarks>For "LIKE" criteria, specify the wildcard(s) ("%") as part of the criteria parameter</remarks>
	''' <param name="aspParams">
	''' Optional list of Sql parameters to use for SELECT query WHERE clause criteria
	''' (test for equality, except for string test which uses LIKE).
	''' </param>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' Builds criteria the same way as GetDataTableLikeSort, with String values matched by
		' LIKE, but fills a DataSet and applies no sort.
		Dim dsTable As clsDsiInventory
		Dim astrCriteria As New List(Of String)
		Dim pParameter As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
			  "SELECT " & _
			  "[InventoryID], " & _
			  "[InventoryMinStockQty], " & _
			  "[InventoryMaxStockQty], " & _
			  "[InventoryReorderStockQty], " & _
			  "[InventoryPackedQty], " & _
			  "[ItemID], " & _
			  "[InventoryItemTrackingSelect], " & _
			  "[InventoryInStockQty], " & _
			  "[LocationID], " & _
			  "[InventoryIsActive] " & _
			  "FROM [iInventory]"

			For Each pParameter In aspParams
				If Not pParameter.ParameterName.StartsWith("@"c) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParameter.ParameterName)
				End If
				' A String value switches this criterion to LIKE. No % wildcards are added, so the
				' caller's value must already contain any it needs.
				If TypeOf pParameter.Value Is String Then
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & pParameter.ParameterName)
				Else
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & pParameter.ParameterName)
				End If
			Next
			If astrCriteria.Count > 0 Then
				strSQL &= " WHERE " & Join(astrCriteria.ToArray, " AND ")
			End If

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddRange(aspParams)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>Returns detail records in table "iInventory" that satisfy the specified criteria.</summary>
	''' <remarks>For "LIKE" criteria, specify the wildcard(s) ("%") as part of the criteria parameter</remarks>
	''' <param name="aspParams">
	''' Optional list of Sql parameters to use for SELECT query WHERE clause criteria
	''' (test for equality, except for string test which uses LIKE).
	''' </param>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventory
		' DataSet form of GetDataTableLikeSort: LIKE for String parameters, = for the rest, then
		' the validated sort.
		Dim dsTable As clsDsiInventory
		Dim astrCriteria As New List(Of String)
		Dim pParameter As SqlParameter
		Dim strSQL As String

		Try
			strSQL = _
			  "SELECT " & _
			  "[InventoryID], " & _
			  "[InventoryMinStockQty], " & _
			  "[InventoryMaxStockQty], " & _
			  "[InventoryReorderStockQty], " & _
			  "[InventoryPackedQty], " & _
			  "[ItemID], " & _
			  "[InventoryItemTrackingSelect], " & _
			  "[InventoryInStockQty], " & _
			  "[LocationID], " & _
			  "[InventoryIsActive] " & _
			  "FROM [iInventory]"

			For Each pParameter In aspParams
				If Not pParameter.ParameterName.StartsWith("@"c) Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pParameter.ParameterName)
				End If
				If TypeOf pParameter.Value Is String Then
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] LIKE " & pParameter.ParameterName)
				Else
					astrCriteria.Add("[" & pParameter.ParameterName.Trim("@"c) & "] = " & pParameter.ParameterName)
				End If
			Next
			If astrCriteria.Count > 0 Then
				strSQL &= " WHERE " & Join(astrCriteria.ToArray, " AND ")
			End If
			' The sort is built after the criteria loop, so a name missing its '@' is reported
			' before an invalid sort expression.
			strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddRange(aspParams)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>
	''' Returns detail records in table "iInventory" that have the given inventory ID.
	''' </summary>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSet(ByVal lngInventoryID As Long) As clsDsiInventory
		' Reads the rows matching one InventoryID into a DataSet; an unknown key gives an empty
		' iInventory table, not an error.
		Dim dsTable As clsDsiInventory
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT " & _
				"[InventoryID], " & _
				"[InventoryMinStockQty], " & _
				"[InventoryMaxStockQty], " & _
				"[InventoryReorderStockQty], " & _
				"[InventoryPackedQty], " & _
				"[ItemID], " & _
				"[InventoryItemTrackingSelect], " & _
				"[InventoryInStockQty], " & _
				"[LocationID], " & _
				"[InventoryIsActive] " & _
				"FROM [iInventory] " & _
				"WHERE [InventoryID] = @InventoryID"

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddWithValue("@InventoryID", lngInventoryID)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>
	''' Returns detail records in table "iInventory" that have the given inventory ID.
	''' </summary>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryID As Long) As clsDsiInventory
		' Looks up rows by key and orders them by the validated sort expression.
		Dim dsTable As clsDsiInventory
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT " & _
				"[InventoryID], " & _
				"[InventoryMinStockQty], " & _
				"[InventoryMaxStockQty], " & _
				"[InventoryReorderStockQty], " & _
				"[InventoryPackedQty], " & _
				"[ItemID], " & _
				"[InventoryItemTrackingSelect], " & _
				"[InventoryInStockQty], " & _
				"[LocationID], " & _
				"[InventoryIsActive] " & _
				"FROM [iInventory] " & _
				"WHERE [InventoryID] = @InventoryID " & _
				"ORDER BY " & BuildOrderBy(strOrderBy)

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddWithValue("@InventoryID", lngInventoryID)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbiInventory.GetDataSet: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

	''' <summary>
	''' Returns detail record in table "iInventory" that have the given inventory ID.
	''' </summary>
	''' <returns>clsDsiInventory</returns>
	Friend Shared Function GetRecord(ByVal lngInventoryID As Long) As clsDsiInventory
		' Runs the same single-key query as the Long overload of GetDataSet and does not check the
		' row count, so an unknown key returns an empty iInventory table.
		Dim dsTable As clsDsiInventory
		Dim strSQL As String

		Try
			strSQL = _
				"SELECT " & _
				"[InventoryID], " & _
				"[InventoryMinStockQty], " & _
				"[InventoryMaxStockQty], " & _
				"[InventoryReorderStockQty], " & _
				"[InventoryPackedQty], " & _
				"[ItemID], " & _
				"[InventoryItemTrackingSelect], " & _
				"[InventoryInStockQty], " & _
				"[LocationID], " & _
				"[InventoryIsActive] " & _
				"FROM [iInventory] " & _
				"WHERE [InventoryID] = @InventoryID"

			Using cnTable As New SqlConnection(ApplicationVariables.gConnectionString)
				cnTable.Open()
				Using cmTable As New SqlCommand(strSQL, cnTable)
					cmTable.Parameters.AddWithValue("@InventoryID", lngInventoryID)
					Using daCurrentItemAdapter As New SqlDataAdapter(cmTable)
						dsTable = New clsDsiInventory()
						daCurrentItemAdapter.Fill(dsTable, "iInventory")
					End Using
				End Using
				cnTable.Close()
			End Using

		Catch xpThread As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The message names GetRecord, which keeps its errors distinct from those of the
			' GetDataSet overloads.
			Throw New ApplicationException("clsDbiInventory.GetRecord: Error retrieving data from table ""iInventory"": " & ex.Message, ex)
		End Try

		Return dsTable

	End Function

End Class
