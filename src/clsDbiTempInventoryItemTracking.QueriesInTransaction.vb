Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTempInventoryItemTracking

#Region "Shared Methods"

    ''' <summary>
    ''' Retrieve a data table of all records.
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTempInventoryItemTracking
        ' Every read here has the same shape. It builds the SELECT text, runs it through a
        ' SqlDataAdapter on the caller's connection and transaction, and returns a new typed
        ' table. The result is returned only after Fill completes, so a failure never hands back a
        ' partly filled table.
        Try
            Dim strSQL As String
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            ' The transaction must be passed when the connection has one pending, since SqlCommand
            ' refuses to run on such a connection without it. A Nothing transaction runs the query
            ' outside any transaction.
            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    ' Fill matches result columns to the typed table's columns by name, so the
                    ' three names in the SELECT list must stay in step with the typed table. No
                    ' matching rows gives an empty table, not Nothing.
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is caught first and rethrown unchanged so an aborted thread is
            ' not reported as a data error. The catch order matters, because the general Exception
            ' handler below would otherwise wrap it.
            Throw
        Catch ex As Exception
            ' Any other failure is wrapped with the method and table name, and the original
            ' exception stays available as InnerException.
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records, sorted by the supplied value.
    ''' <param name="strOrderBy">The ORDER BY value to sort by</param>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDtiTempInventoryItemTracking
        ' Same as the unfiltered read, with the caller's text appended after ORDER BY.
        Try
            Dim strSQL As String
            ' strOrderBy goes into the SQL text verbatim, so it must be a complete ORDER BY list
            ' such as "[InventoryItemTrackingID] DESC". An empty string leaves a bare ORDER BY,
            ' SQL Server rejects the statement, and the error surfaces as the wrapped
            ' ApplicationException.
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records that match the supplied field/value pairs joined by "AND" statements.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking
        ' Each SqlParameter serves both as the filter value and as the column name, so one call
        ' can filter on any mix of the three columns. Conditions are joined with AND.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                ' The name must start with '@' because the same string is used as the placeholder
                ' in the SQL text. The ApplicationException raised here is inside the Try, so it
                ' is caught below and wrapped a second time.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends of the name, so "@InventoryItemTrackingID"
                ' yields "[InventoryItemTrackingID] = @InventoryItemTrackingID". The column name
                ' is taken from the parameter name, so it must name a column of
                ' iTempInventoryItemTracking or SQL Server rejects the query.
                listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            ' With no parameters the WHERE clause is left out and every row is returned, the same
            ' as the unfiltered overload. Two parameters give "WHERE [A] = @A AND [B] = @B".
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's SqlParameter objects are attached to this command as they are. A
                ' SqlParameter can belong to only one parameter collection at a time, so these
                ' same instances cannot be added to another command while this one still holds
                ' them.
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records that match the supplied field/value pairs joined by "AND" statements, sorted by the supplied value.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="strOrderBy">The ORDER BY value to sort by</param>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking
        ' Exact-match filter with the caller's ORDER BY text appended.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If
            ' ORDER BY follows WHERE, as SQL requires, and is appended whether or not any filter
            ' was added.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records that match the supplied field/value pairs joined by "AND" statements.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking
        ' Same as the exact-match filter, except that string values are compared with LIKE.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a String value gets LIKE. The caller supplies any wildcards, for example
                ' "ABC%" for a prefix match, and a string with no wildcards matches much like
                ' equality.
                If TypeOf spParam.Value Is String Then
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, booleans and DBNull values fall through to "=". Under SQL Server's
                    ' default ANSI_NULLS setting, "= NULL" matches no rows, so a DBNull filter
                    ' returns an empty result.
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records that match the supplied field/value pairs joined by "AND" statements, sorted by the supplied value.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="strOrderBy">The ORDER BY value to sort by</param>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDtiTempInventoryItemTracking
        ' LIKE filter with the caller's ORDER BY text appended; the same LIKE and "=" split
        ' applies.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records with the supplied values in their primary key fields.
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="lngTempInventoryItemTrackingID">[TempInventoryItemTrackingID] value for the record.</param>
    ''' </summary>
    Friend Shared Function GetDataTable _
        (ByVal scConnection As SqlConnection, _
         ByVal stTransaction As SqlTransaction, _
         ByVal lngTempInventoryItemTrackingID As Long _
        ) As clsDtiTempInventoryItemTracking
        ' Key lookup: the result holds the rows whose TempInventoryItemTrackingID equals the
        ' argument, or no rows when none has it.
        Try
            Dim strSQL As String
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] " & _
                "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID"

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the type from the Long argument, so the value is sent as
                ' bigint.
                scmCommand.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data table of all records with the supplied values in their primary key fields.
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="lngTempInventoryItemTrackingID">[TempInventoryItemTrackingID] value for the record.</param>
    ''' </summary>
    Friend Shared Function GetDataTableSort _
        (ByVal strOrderBy As String, _
         ByVal scConnection As SqlConnection, _
         ByVal stTransaction As SqlTransaction, _
         ByVal lngTempInventoryItemTrackingID As Long _
        ) As clsDtiTempInventoryItemTracking
        ' Key lookup with ORDER BY appended; the ordering can only matter when more than one row
        ' shares the key.
        Try
            Dim strSQL As String
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] " & _
                "WHERE [TempInventoryItemTrackingID] = @TempInventoryItemTrackingID ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@TempInventoryItemTrackingID", lngTempInventoryItemTrackingID)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dtiResult As clsDtiTempInventoryItemTracking = New clsDtiTempInventoryItemTracking()
                    sdaAdapter.Fill(dtiResult)
                    Return dtiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataTable: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data set of all records.
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTempInventoryItemTracking
        ' Same query as the unfiltered GetDataTable, returned in the typed dataset instead of a
        ' standalone table.
        Try
            Dim strSQL As String
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dsiResult As clsDsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
                    ' The source-table name decides which DataTable in the dataset receives the
                    ' rows. Fill adds a new table when none of that name exists, so this string
                    ' must match the typed dataset's table name for the rows to land in the typed
                    ' table.
                    sdaAdapter.Fill(dsiResult, "iTempInventoryItemTracking")
                    Return dsiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data set of all records, sorted by the supplied value.
    ''' <param name="strOrderBy">The ORDER BY value to sort by</param>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTempInventoryItemTracking
        ' Dataset form of the sorted read; strOrderBy follows the same rules as in
        ' GetDataTableSort.
        Try
            Dim strSQL As String
            strSQL = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking] ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dsiResult As clsDsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
                    sdaAdapter.Fill(dsiResult, "iTempInventoryItemTracking")
                    Return dsiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data set of all records that match the supplied field/value pairs joined by "AND" statements.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking
        ' Dataset form of the exact-match filter. The same '@' rule applies, and an empty
        ' parameter list again returns every row.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dsiResult As clsDsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
                    sdaAdapter.Fill(dsiResult, "iTempInventoryItemTracking")
                    Return dsiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data set of all records that match the supplied field/value pairs joined by "AND" statements, sorted by the supplied value.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="strOrderBy">The ORDER BY value to sort by</param>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking
        ' Dataset form of the exact-match filter with ORDER BY appended after the optional WHERE
        ' clause.
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dsiResult As clsDsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
                    sdaAdapter.Fill(dsiResult, "iTempInventoryItemTracking")
                    Return dsiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieve a data set of all records that match the supplied field/value pairs joined by "AND" statements.
    ''' <example>aspParams.Add(FieldName, Value)</example>
    ''' <param name="scConnection">The SQL connection object (connection should be open).</param>
    ''' <param name="stTransaction">The SQL transaction (can be NULL).</param>
    ''' <param name="aspParams">Array of SQL parameters to filter matches in a SELECT command </param>
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTempInventoryItemTracking
        ' Dataset form of the LIKE filter: string values use LIKE, and everything else uses "=".
        Try
            Dim listFieldnameEqualsFieldname As List(Of String) = New List(Of String)
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    listFieldnameEqualsFieldname.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            Dim strSQL As String = _
                "SELECT [TempInventoryItemTrackingID], [InventoryItemTrackingID], [TempInventoryItemTrackingSelected] FROM [iTempInventoryItemTracking]"
            If listFieldnameEqualsFieldname.Count > 0 Then
                strSQL &= " WHERE " & Join(listFieldnameEqualsFieldname.ToArray(), " AND ")
            End If

            Using scmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scmCommand)
                    Dim dsiResult As clsDsiTempInventoryItemTracking = New clsDsiTempInventoryItemTracking()
                    sdaAdapter.Fill(dsiResult, "iTempInventoryItemTracking")
                    Return dsiResult
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
              "clsDbiTempInventoryItemTracking.GetDataSet: Error retrieving data from table ""iTempInventoryItemTracking"": " & _
              ex.Message, ex)
        End Try
    End Function

#End Region ' Shared Methods

End Class
