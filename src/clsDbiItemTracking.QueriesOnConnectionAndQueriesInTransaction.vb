' Reads rows of the iItemTracking table into typed containers: clsDsiItemTracking datasets, single
' clsDriItemTracking rows, or clsDtiItemTracking tables. Every method selects the same six
' columns. The ParamArray variants turn each SqlParameter into a WHERE predicate whose column is
' the parameter name without its '@', and join the predicates with AND. The 'Like' variants
' compare String-valued parameters with LIKE and all others with '=', while the plain variants use
' '=' for every parameter. Dataset methods run on the connection alone, whereas DataRow and
' DataTable methods also attach a caller-supplied transaction to the command. Failures other than
' thread aborts are rethrown as ApplicationException wrapping the original.
Partial Friend NotInheritable Class clsDbiItemTracking

#Region "Friend Methods"

#Region "Select"

#Region "LIKE"
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemTracking
		Try
			Dim lstPredicates As New List(Of String)
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			For Each spCurrent As SqlClient.SqlParameter In aspParams
				' The name serves both as the placeholder and, stripped of its '@', as the
				' bracketed column name, so a name without the prefix is rejected before any SQL
				' is built. The catch below then wraps this exception like any other.
				If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
				' Only a String value selects LIKE, so % or _ inside that value act as wildcards.
				' Numbers, Booleans, DBNull and every other value type fall through to an exact
				' '=' comparison.
				If TypeOf spCurrent.Value Is String Then
					' Trim strips '@' from both ends of the name for the column text, while the
					' placeholder keeps the name exactly as given.
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
				Else
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
				End If
			Next spCurrent
			' With an empty ParamArray no WHERE clause is added, so the query reads every row of
			' the table.
			If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				' The parameter objects themselves are attached to the command, so their values
				' travel to the server as parameters and only their names are spliced into the SQL
				' text.
				scmdSelect.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetDataSetLike = New clsDsiItemTracking
					' Fill loads the rows into the dataset's table named iItemTracking.
					' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
					' afterwards.
					sdaAdapter.Fill(GetDataSetLike, "iItemTracking")
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			' Thread aborts are rethrown untouched so the general handler below does not wrap them
			' as data errors.
			Throw
		Catch exError As Exception
			' Any other failure, including the missing-'@' check above, becomes an
			' ApplicationException that appends the original message and keeps the original as
			' InnerException.
			Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
			exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Applies the same filtering as GetDataSetLike and then appends ORDER BY with the caller's
    ''' text. Unlike the filter values, strOrderBy is raw SQL and is not passed as a parameter.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemTracking
        Try
            Dim lstPredicates As New List(Of String)
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

            For Each spCurrent As SqlClient.SqlParameter In aspParams
                If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                If TypeOf spCurrent.Value Is String Then
                    lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If
            Next spCurrent
            If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")
            ' Runs after the parameter loop, so a bad parameter name is reported before any error
            ' CheckOrderBy could raise.
            CheckOrderBy(strOrderBy)
            ' ORDER BY is always appended after the optional WHERE clause, which is the clause
            ' order SQL requires.
            strSQL += " ORDER BY " & strOrderBy

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataSetLikeSort = New clsDsiItemTracking
                    sdaAdapter.Fill(GetDataSetLikeSort, "iItemTracking")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
            exError.Message, exError)
        End Try
    End Function

#End Region

#Region "Scalar"

    ''' <summary>
    ''' Filters on a single ItemTrackingID; the dataset's table comes back empty when no row has
    ''' that ID.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemTrackingID As Int64) As clsDsiItemTracking
		Try
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				' AddWithValue infers the SQL type from the Int64 argument, so the parameter is
				' sent as bigint.
				scmdSelect.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetDataSet = New clsDsiItemTracking
					sdaAdapter.Fill(GetDataSet, "iItemTracking")
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
			exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Performs the same ID lookup as GetDataSet, with the caller's ORDER BY text appended after
    ''' the WHERE clause. CheckOrderBy receives that text before it is concatenated into the SQL
    ''' string.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemTrackingID As Int64) As clsDsiItemTracking
        Try
            CheckOrderBy(strOrderBy)
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID ORDER BY " & strOrderBy

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSelect.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataSetSort = New clsDsiItemTracking
                    sdaAdapter.Fill(GetDataSetSort, "iItemTracking")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiItemTracking.GetDataSet: Error retrieving data from table ""iItemTracking"": " & _
            exError.Message, exError)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same ID query as GetDataSet and returns the same kind of dataset. Only the method
    ''' name in the wrapped error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngItemTrackingID As Int64) As clsDsiItemTracking
		Try
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdSelect.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetRecord = New clsDsiItemTracking
					sdaAdapter.Fill(GetRecord, "iItemTracking")
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

#End Region

#Region "Tabular"

    ''' <summary>
    ''' Exact-match counterpart of GetDataSetLike: every parameter, String or not, becomes a '='
    ''' predicate. A value such as "SN1%" therefore matches only that literal text.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemTracking
		Try
			Dim lstPredicates As New List(Of String)
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			For Each spCurrent As SqlClient.SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
				lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
			Next spCurrent
			If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdSelect.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetRecord = New clsDsiItemTracking
					sdaAdapter.Fill(GetRecord, "iItemTracking")
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Uses the same predicate rules as GetDataSetLike, with String values compared by LIKE and all
    ''' others by '='. It returns a dataset that may contain many rows, not a single record.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiItemTracking
		Try
			Dim lstPredicates As New List(Of String)
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			For Each spCurrent As SqlClient.SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
				If TypeOf spCurrent.Value Is String Then
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
				Else
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
				End If

			Next spCurrent
			If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)
				scmdSelect.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetRecordLike = New clsDsiItemTracking
					sdaAdapter.Fill(GetRecordLike, "iItemTracking")
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetRecord: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

#End Region

#End Region

#Region "DataRow"

    ''' <summary>
    ''' Returns the first row of an unfiltered select, or Nothing when the table is empty. The query
    ''' has no ORDER BY, so which row comes first is up to the server.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDriItemTracking
		GetDataRow = Nothing
		Try
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			' The transaction is attached because SqlClient refuses to run a command on a
			' connection with a pending local transaction unless that transaction is set on the
			' command. Passing Nothing is accepted when the connection has none.
			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					Using dta As New clsDtiItemTracking
						sdaAdapter.Fill(dta)
						' The typed table is filled in full, and only its first row is cast to
						' clsDriItemTracking and returned. With zero rows, the function returns
						' the Nothing assigned at the top.
						If dta.Rows.Count > 0 Then GetDataRow = DirectCast(dta.Rows(0), clsDriItemTracking)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Returns the first row whose columns equal every given parameter, each compared with '='.
    ''' With no parameters it behaves like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItemTracking
		GetDataRow = Nothing
		Try
			Dim lstPredicates As New List(Of String)
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			For Each spCurrent As SqlClient.SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
				lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
			Next spCurrent
			If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					Using dta As New clsDtiItemTracking
						sdaAdapter.Fill(dta)
						' Only the first matching row is returned; any further matches are loaded
						' into the table and then dropped.
						If dta.Rows.Count > 0 Then GetDataRow = DirectCast(dta.Rows(0), clsDriItemTracking)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Works like the ParamArray GetDataRow, except that String values match with LIKE. A pattern
    ''' can therefore match many rows, and only the first in server order is returned.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriItemTracking
		GetDataRowLike = Nothing
		Try
			Dim lstPredicates As New List(Of String)
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			For Each spCurrent As SqlClient.SqlParameter In aspParams
				If Not spCurrent.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
				If TypeOf spCurrent.Value Is String Then
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
				Else
					lstPredicates.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
				End If

			Next spCurrent
			If lstPredicates.Count > 0 Then strSQL &= " WHERE " & Join(lstPredicates.ToArray(), " AND ")

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					Using dta As New clsDtiItemTracking
						sdaAdapter.Fill(dta)
						If dta.Rows.Count > 0 Then GetDataRowLike = DirectCast(dta.Rows(0), clsDriItemTracking)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Looks up one ItemTrackingID inside the caller's transaction and returns its row, or Nothing
    ''' when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngItemTrackingID As Int64) As clsDriItemTracking
		GetDataRow = Nothing
		Try
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking] WHERE [ItemTrackingID] = @ItemTrackingID"

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				scmdSelect.Parameters.AddWithValue("@ItemTrackingID", lngItemTrackingID)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					Using dta As New clsDtiItemTracking
						sdaAdapter.Fill(dta)
						' The function returns at most one row, even if several rows share the
						' same ID.
						If dta.Rows.Count > 0 Then GetDataRow = DirectCast(dta.Rows(0), clsDriItemTracking)
					End Using
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataRow: Error retrieving data from table ""iItemTracking"": " & _
			 exError.Message, exError)
		End Try
	End Function

#End Region

#Region "DataTable"

    ''' <summary>
    ''' Loads every row of the table into a new typed table, running under stTransaction.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiItemTracking
		Try
			Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking]"

			Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
				Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
					GetDataTable = New clsDtiItemTracking
					' Fill on a DataTable loads the rows directly into that table rather than into
					' a dataset.
					sdaAdapter.Fill(GetDataTable)
				End Using
			End Using

		Catch exThreadAbort As Threading.ThreadAbortException
			Throw
		Catch exError As Exception
			Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & _
			exError.Message, exError)
		End Try
	End Function

    ''' <summary>
    ''' Works like GetDataTable, with rows ordered by the caller's ORDER BY text. CheckOrderBy
    ''' receives that text before it is concatenated into the SQL.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiItemTracking
        Try
            CheckOrderBy(strOrderBy)
            ' There is no WHERE clause, so the whole table is read and the server sorts it by the
            ' supplied text.
            Dim strSQL As String = "SELECT [ItemTrackingID], [ItemTrackingSerialNumber], [PalletID], [LotID], [IsInInventory], [InventoryID]" & " FROM [iItemTracking] ORDER BY " & strOrderBy

            Using scmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSelect)
                    GetDataTableSort = New clsDtiItemTracking
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            ' The wrapped message uses the same GetDataTable prefix as the unsorted variant, so
            ' log entries do not distinguish the two.
            Throw New ApplicationException("clsDbiItemTracking.GetDataTable: Error retrieving data from table ""iItemTracking"": " & _
            exError.Message, exError)
        End Try
    End Function

#End Region

#End Region


End Class
