' Builds and runs SELECT queries against the iPickingList table, plus DELETE statements for single
' rows, and returns the results in clsDtiPickingList or clsDsiPickingList containers. The filter
' methods turn each SqlParameter's name into a column name and add one condition per parameter,
' joined with AND. The Like variants use LIKE for string values. Every method that takes a sort
' string passes it through ValidateOrderBy, which rebuilds it from known column names before it is
' joined into the SQL. Retrieve methods run on the caller's connection and transaction, while one
' Delete overload opens and closes its own connection.
Imports System.Text
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework


Partial Friend NotInheritable Class clsDbiPickingList
#Region "Retrieve(s)"
    ''' <summary>
    ''' Fills a clsDtiPickingList with rows matching every parameter, sorted by the validated order
    ''' string. With an empty aspParams, no WHERE clause is added, so all rows come back, sorted.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) As clsDtiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'for strings, use the LIKE operator, for all others use =
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Only values whose runtime type is String get LIKE, so the caller supplies any
                ' wildcards inside the value. For example, @PickingListNote = "%urgent%" yields
                ' "[PickingListNote] LIKE @PickingListNote", while @PickingSlipID = 5 yields
                ' "[PickingSlipID] = @PickingSlipID".
                If TypeOf (sp.Value) Is String Then
                    'use LIKE
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    'use =
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' With two parameters the clause reads "WHERE [A] LIKE @A AND [B] = @B"; with none,
            ' the WHERE keyword is skipped entirely.
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            ' The caller's text never reaches the SQL directly; only the string that
            ' ValidateOrderBy rebuilds from matched column names and ASC/DESC is appended.
            sb.Append(" ORDER BY " & ValidateOrderBy(strOrderBy))
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                ' The same SqlParameter objects named in the WHERE text are attached here, so
                ' names and values stay paired. A parameter that already belongs to another
                ' command's collection makes AddRange throw.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableLikeSort = New clsDtiPickingList()
                    sdaAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not wrapped in the ApplicationException
            ' below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as the inner exception, so the SQL error details
            ' survive the wrap.
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the row whose PickingListID equals the given value, in a clsDtiPickingList; if no
    ''' row matches, the container is empty.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPickingListID As Long) As clsDtiPickingList
        Try
            Dim strCommand As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID"
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Long argument, so the key is sent as a
                ' typed parameter rather than spliced into the text.
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTable = New clsDtiPickingList()
                    sdaAdapter.Fill(GetDataTable)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same single-key lookup as GetDataTable, but with a validated ORDER BY appended after the
    ''' WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal lngPickingListID As Long) As clsDtiPickingList
        Try
            Dim strCommand As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID " & _
            "ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataTableSort = New clsDtiPickingList()
                    sdaAdapter.Fill(GetDataTableSort)
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads every row of iPickingList, unfiltered and unsorted, into a new clsDsiPickingList.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiPickingList
        Try
            Dim strCommand As String = _
            "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList]"
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPickingList()
                    ' The table name argument makes the adapter put the rows into the DataSet
                    ' table named iPickingList rather than a default-named one.
                    sdaAdapter.Fill(GetDataSet, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads all rows, ordered by the string that ValidateOrderBy rebuilds.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiPickingList
        Try
            Dim strCommand As String = _
            "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList] " & _
            "ORDER BY " & ValidateOrderBy(strOrderBy)
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSetSort, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Filters with = for every parameter, including strings, so string values match exactly and
    ''' wildcard characters in them are compared literally.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'only use = operator for all data types
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'use =
                strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            ' Unlike the Sort overloads, no ORDER BY is added, so row order is whatever the server
            ' returns.
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSet, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Exact-match filter like GetDataSet with parameters, followed by the validated ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'only use = operator for all data types
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'use =
                strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            ' The ORDER BY goes after the optional WHERE, as SQL requires; the validation runs
            ' only after the parameter loop has finished checking names.
            sb.Append(" ORDER BY " & ValidateOrderBy(strOrderBy))
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetSort = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSetSort, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns a clsDsiPickingList filtered like GetDataTableLikeSort but without sorting: LIKE for
    ''' String values and = for all others.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'for strings, use the LIKE operator, for all others use =
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' A DBNull or Nothing value is not a String, so it takes the = branch.
                If TypeOf (sp.Value) Is String Then
                    'use LIKE
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    'use =
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLike = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSetLike, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' LIKE filtering for strings, = for other values, then the validated ORDER BY; the results are
    ''' loaded into the iPickingList table of a new clsDsiPickingList.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'for strings, use the LIKE operator, for all others use =
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf (sp.Value) Is String Then
                    'use LIKE
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    'use =
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            sb.Append(" ORDER BY " & ValidateOrderBy(strOrderBy))
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSetLikeSort = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSetLikeSort, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Single-key lookup by PickingListID that returns a clsDsiPickingList; the query is the same
    ''' as in GetRecord with a key.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPickingListID As Long) As clsDsiPickingList
        Try
            Dim strCommand As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID"
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetDataSet = New clsDsiPickingList()
                    sdaAdapter.Fill(GetDataSet, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Fetches one row by PickingListID into the iPickingList table. Since the key is matched with
    ''' =, the table holds every row with that value, which is zero rows when none exists.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngPickingListID As Long) As clsDsiPickingList
        Try
            Dim strCommand As String = "SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID] " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID"
            Using scCommand As New SqlCommand(strCommand, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsiPickingList()
                    sdaAdapter.Fill(GetRecord, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Exact-match filter over all parameters with no sort; despite the name, every matching row is
    ''' loaded, not just one.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'only use = operator for all data types
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                'use =
                strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecord = New clsDsiPickingList()
                    sdaAdapter.Fill(GetRecord, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same LIKE-for-strings filtering as GetDataSetLike, without a sort, returning every matching
    ''' row.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams As SqlParameter()) As clsDsiPickingList
        Try
            Dim strCommand As New List(Of String)
            Dim sb As New StringBuilder("SELECT [PickingListID], [PickingSlipID], [PickingListQty], [PickingListNote], [ItemID]")
            sb.Append(" FROM [iPickingList]")
            For Each sp As SqlParameter In aspParams
                'for strings, use the LIKE operator, for all others use =
                If Not (sp.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                If TypeOf (sp.Value) Is String Then
                    'use LIKE
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    'use =
                    strCommand.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If strCommand.Count > 0 Then
                sb.Append(" WHERE " & Join(strCommand.ToArray(), " AND "))
            End If
            Using scCommand As New SqlCommand(sb.ToString(), scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    GetRecordLike = New clsDsiPickingList()
                    sdaAdapter.Fill(GetRecordLike, "iPickingList")
                End Using
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

    'accepts only columns of iPickingList, each optionally followed by ASC or DESC
    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' A null or blank input is handed back unchanged, without any checks.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim().Length = 0 Then
            Return strOrderBy
        End If
        Dim lstItems As New List(Of String)
        ' Each comma-separated item is checked on its own. An empty item, such as one from "A,,B"
        ' or a trailing comma, splits into zero parts and fails below.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed means "ItemID
            ' DESC" and "ItemID\tDESC" both give two parts.
            Dim astrParts As String() = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
            StringSplitOptions.RemoveEmptyEntries)
            ' Only "column" or "column direction" is allowed; a third word, as in "ItemID DESC X",
            ' throws.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' One pair of surrounding brackets is stripped, so "[ItemID]" is compared as ItemID.
            ' The length check leaves "[]" untouched, and it then fails the lookup.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            Dim strMatch As String = Nothing
            ' The comparison ignores case, but the stored spelling from astrSortColumns is what
            ' gets emitted. So "itemid", if astrSortColumns holds "ItemID", becomes [ItemID].
            For Each strKnown As String In astrSortColumns
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then
                    strMatch = strKnown
                    Exit For
                End If
            Next
            ' Any name not found in astrSortColumns rejects the whole clause, not just the item.
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            Dim strDirection As String = String.Empty
            ' The direction is upper-cased before it is checked, so "desc" is accepted and written
            ' as DESC; any other word throws.
            If astrParts.Length = 2 Then
                Dim strDir As String = astrParts(1).ToUpperInvariant()
                If strDir <> "ASC" AndAlso strDir <> "DESC" Then
                    Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
                End If
                strDirection = " " & strDir
            End If
            ' The column is always re-bracketed from the matched name. For example,
            ' "pickinglistqty desc, [ItemID]" becomes "[PickingListQty] DESC, [ItemID]" when both
            ' names are in astrSortColumns.
            lstItems.Add("[" & strMatch & "]" & strDirection)
        Next
        ' The items keep their input order, which sets the sort priority.
        Return String.Join(", ", lstItems.ToArray())
    End Function
#End Region

#Region "Delete(s)"
    ''' <summary>
    ''' Deletes rows by PickingListID on a connection opened just for this call, using
    ''' ApplicationVariables.gConnectionString, so it takes part in no caller transaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngPickingListID As Long)
        Try
            Dim strCommand As String = "DELETE " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID"
            ' The Using block disposes the connection even if ExecuteNonQuery throws; the explicit
            ' Close is reached only on success.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlCommand(strCommand, scConnection)
                    scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                    ' The affected-row count is discarded, so deleting an ID that does not exist
                    ' completes without error.
                    scCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.Delete: Error deleting data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same DELETE on the caller's connection, which must already be open. No transaction
    ''' is attached to the command, so this overload cannot be used on a connection with a pending
    ''' transaction, because SqlCommand then requires that transaction to be assigned.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngPickingListID As Long)
        Try
            Dim strCommand As String = "DELETE " & _
            "FROM [iPickingList] " & _
            "WHERE [PickingListID] = @PickingListID"
            ' The connection is neither opened nor closed here; the caller owns its lifetime.
            Using scCommand As New SqlCommand(strCommand, scConnection)
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
            "clsDbiPickingList.Delete: Error deleting data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Sub
#End Region
End Class
