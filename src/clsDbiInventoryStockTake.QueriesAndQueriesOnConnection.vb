Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryStockTake
    ''' <summary>
    ''' Return DataSet based on like-values from one or more keys passed to the method.
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameters that specify field(s) to find.</param>
    ''' <returns>A DataSet containing zero or more records.</returns>
    ''' <remarks>Opens a connection based on ApplicationVariables.gConnectionString.
    ''' Recognizes and handles the following
    ''' SqlParameter.Value types as 'LIKE' searches (all others are handled as 'equals'):
    ''' <list type="bullet">
    ''' <item><description>(base or derived from) String - leading or trailing wildcard is
    ''' assumed by user.</description></item>
    ''' </list></remarks>
    Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiInventoryStockTake
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                ' The parameter name doubles as the column name, so it must start with '@'. For
                ' example, "@InventoryStockTakeUserName" yields "[InventoryStockTakeUserName] LIKE
                ' @InventoryStockTakeUserName". This throws before any connection is opened or
                ' query sent.
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                If TypeOf prmParam.Value Is String Then
                    ' A String value turns the test into LIKE, so the caller puts any '%' or '_'
                    ' wildcards in the value itself. "ABC%" matches values starting with ABC, and
                    ' a string without wildcards behaves like '='.
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    ' Any value that is not a String, including DBNull, is compared with '='. With
                    ' ANSI_NULLS on, a DBNull value matches no row.
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            ' Every clause must hold, because they are joined with AND. With no parameters there
            ' is no WHERE and every row is returned.
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            ' This overload opens its own connection from ApplicationVariables.gConnectionString,
            ' while the other members run on the caller's connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scConnection)
                    ' A SqlParameter can belong to only one command's parameter collection at a
                    ' time, so the objects passed in cannot already be attached to another
                    ' command.
                    scmCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                        Dim dsData As New clsDsiInventoryStockTake
                        ' Rows go into the DataSet table named "iInventoryStockTake". If the
                        ' DataSet had no table of that name, Fill would add a new one.
                        sdaDataAdapter.Fill(dsData, "iInventoryStockTake")
                        GetRecordLike = dsData
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so they are not reported as data errors.
            Throw
        Catch ex As Exception
            ' Every other failure, including the '@' check above, is wrapped with the original
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryStockTake.GetRecord: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table and return primary record.
    ''' Returns Nothing if record not found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDriInventoryStockTake: Data row object if record found,
    ''' Nothing if not found.</returns>
    ''' <remarks>Field-value comparisons are hard-coded as '<c>=</c>'.
    ''' </remarks>
    Friend Shared Function GetDataRow(scConnection As SqlConnection) As clsDriInventoryStockTake
        GetDataRow = Nothing
        Try
            ' With no WHERE or ORDER BY this reads the whole table and returns whichever row the
            ' server sends first.
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            Using scmCommand As New SqlCommand(strSql, scConnection)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDtiInventoryStockTake
                        ' Fill opens scConnection if it is closed and closes it again afterwards.
                        ' A connection that is already open is left open.
                        sdaDataAdapter.Fill(dtData)
                        ' Only the first row is kept. Nothing is returned when the table is empty.
                        If dtData.Rows.Count > 0 Then GetDataRow = CType(dtData.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table and return primary record.
    ''' Returns Nothing if record not found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="aspParams">One or more SqlParameters that specify the primary record to find.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDriInventoryStockTake: Data row object if record found,
    ''' Nothing if not found.</returns>
    ''' <remarks>Field-value comparisons are hard-coded as '<c>=</c>'.
    ''' </remarks>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDriInventoryStockTake
        GetDataRow = Nothing
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                ' Here every value, strings included, is compared with '=', so a '%' in a value is
                ' matched literally rather than as a wildcard.
                lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            ' No parameters means no WHERE, so the first row of the whole table is returned.
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDtiInventoryStockTake
                        sdaDataAdapter.Fill(dtData)
                        ' Later matching rows are discarded, and Nothing stays when none match.
                        If dtData.Rows.Count > 0 Then GetDataRow = CType(dtData.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table and return primary record.
    ''' Returns Nothing if record not found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="aspParams">One or more SqlParameters that specify the primary record to find.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDriInventoryStockTake: Data row object if record found,
    ''' Nothing if not found.</returns>
    ''' <remarks>Recognizes and handles the following
    ''' SqlParameter.Value types as 'LIKE' searches (all others are handled as 'equals'):
    ''' <list type="bullet">
    ''' <item><description>(base or derived from) String - leading or trailing wildcard is
    ''' assumed by user.</description></item>
    ''' </list></remarks>
    Friend Shared Function GetDataRowLike(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDriInventoryStockTake
        GetDataRowLike = Nothing
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                If TypeOf prmParam.Value Is String Then
                    ' Wildcards must be in the value; "%" alone matches every non-null value in
                    ' that column.
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDtiInventoryStockTake
                        sdaDataAdapter.Fill(dtData)
                        ' Several rows can satisfy LIKE criteria, and without ORDER BY no rule
                        ' decides which one comes first.
                        If dtData.Rows.Count > 0 Then GetDataRowLike = CType(dtData.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table by primary key and return primary record.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="lngInventoryStockTakeID">The value of the primary key by which to select the record.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDriInventoryStockTake: Data row object if record found,
    ''' Nothing if not found.</returns>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, ByVal lngInventoryStockTakeID As Long) As clsDriInventoryStockTake
        GetDataRow = Nothing
        Try
            ' The key is always compared with '=', so this needs no name check or WHERE building.
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake] WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            Using scmCommand As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long, so the value is sent as bigint.
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    Using dtData As New clsDtiInventoryStockTake
                        sdaDataAdapter.Fill(dtData)
                        ' InventoryStockTakeID is the primary key, so at most one row can come
                        ' back.
                        If dtData.Rows.Count > 0 Then GetDataRow = CType(dtData.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Read all records and return resulting DataTable object.
    ''' Returns an empty DataTable if no records found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with
    ''' zero or more records.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection) As clsDtiInventoryStockTake
        ' Reads every row with no sort order.
        Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"
        Try
            Using scmCommand As New SqlCommand(strSql, scConnection)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    ' The table is created before Fill so an empty result still returns an empty
                    ' table rather than Nothing.
                    GetDataTable = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Read all records and return resulting DataTable object.
    ''' Returns an empty DataTable if no records found.
    '''</summary>
    '''<param name="strOrderBy">String that specifies the sort order for the read</param>
    '''<param name="scConnection">The SqlConnection to use for the Query.</param>
    '''<returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with zero or more records.</returns>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection) As clsDtiInventoryStockTake
        Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake] ORDER BY " & strOrderBy
        Try
            ' strOrderBy is pasted into the SQL text, not passed as a parameter. The string above
            ' is built first, but nothing reaches the server until the command runs, so this check
            ' must stay ahead of the SqlCommand. The ApplicationException it raises is caught
            ' below and wrapped again.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            Using scmCommand As New SqlCommand(strSql, scConnection)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableSort = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table and return zero or more records that match the specified criteria.
    ''' Returns an empty DataTable if no records found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="aspParams">One or more SqlParameters that specify the field name(s) and value(s) for the Query.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with
    ''' zero or more records.</returns>
    ''' <remarks>Field-value comparisons are hard-coded as '<c>=</c>'.
    ''' </remarks>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiInventoryStockTake
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                ' Strings are matched exactly here; use GetDataTableLike for pattern searches.
                lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    ' Created before Fill, so no match gives an empty table rather than Nothing.
                    GetDataTable = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Query table and return zero or more records that match the specified criteria
    ''' sorted by the requested sort order and returns
    ''' an empty DataTable if no records found.
    '''</summary>
    '''<param name="scConnection">The SqlConnection to use for the Query.</param>
    '''<param name="aspParams">One or more SqlParameters that specify the field name(s) and value(s) for the Query.</param>
    '''<returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with zero or more records.</returns>
    '''<remarks>Field-value comparisons are hard-coded as '<c>=</c>'.</remarks>
    Friend Shared Function GetDataTableSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiInventoryStockTake
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
            Next
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            ' strOrderBy goes into the SQL text as-is, so this check must run before the command
            ' is built. Its exception is caught below and wrapped again.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            ' ORDER BY must follow the WHERE clause, so it is appended only after the criteria.
            strSql &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableSort = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table and return zero or more records that match the specified criteria.
    ''' Returns an empty DataTable if no records found.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="aspParams">One or more SqlParameters that specify the field name(s) and value(s) for the Query.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with
    ''' zero or more records.</returns>
    ''' <remarks>Recognizes and handles the following
    ''' SqlParameter.Value types as 'LIKE' searches (all others are handled as 'equals'):
    ''' <list type="bullet">
    ''' <item><description>(base or derived from) String - leading or trailing wildcard is
    ''' assumed by user.</description></item>
    ''' </list></remarks>
    Friend Shared Function GetDataTableLike(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiInventoryStockTake
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                If TypeOf prmParam.Value Is String Then
                    ' Same LIKE-versus-'=' rule as GetRecordLike: only String values get pattern
                    ' matching.
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    ' An empty table, not Nothing, comes back when no row matches.
                    GetDataTableLike = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTableLike)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    '''<summary>
    ''' Query table and return zero or more records that match the specified criteria
    ''' sorted by the requested sort order and returns
    ''' an empty DataTable if no records found.
    '''</summary>
    '''<param name="scConnection">The SqlConnection to use for the Query.</param>
    '''<param name="aspParams">One or more SqlParameters that specify the field name(s) and value(s) for the Query.</param>
    '''<returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with zero or more records.</returns>
    '''<remarks>Recognizes and handles the following
    ''' SqlParameter.Value types as 'LIKE' searches (all others are handled as 'equals'):
    ''' <list type="bullet">
    ''' <item><description>(base or derived from) String - leading or trailing wildcard is
    ''' assumed by user.</description></item>
    ''' </list></remarks>
    Friend Shared Function GetDataTableLikeSort(strOrderBy As String, scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDtiInventoryStockTake
        Try
            Dim lstWhereClauses As New List(Of String)
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake]"

            For Each prmParam In aspParams
                If Not prmParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmParam.ParameterName)
                If TypeOf prmParam.Value Is String Then
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] LIKE " & prmParam.ParameterName)
                Else
                    lstWhereClauses.Add("[" & prmParam.ParameterName.Trim("@"c) & "] = " & prmParam.ParameterName)
                End If
            Next
            If lstWhereClauses.Count > 0 Then strSql &= " WHERE " & Join(lstWhereClauses.ToArray, " AND ")
            ' Same rule as the other sorted overloads: validate strOrderBy before it becomes part
            ' of the command text.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strSql &= " ORDER BY " & strOrderBy

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    GetDataTableLikeSort = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Query table by primary key and return zero or more records.
    ''' </summary>
    ''' <param name="scConnection">The SqlConnection to use for the Query.</param>
    ''' <param name="lngInventoryStockTakeID">The value of the primary key by which to select the record.</param>
    ''' <returns>clsDbiInventoryStockTake.clsDtiInventoryStockTake: Data table object, with
    ''' zero or more records.</returns>
    Friend Shared Function GetDataTable(scConnection As SqlConnection, ByVal lngInventoryStockTakeID As Long) As clsDtiInventoryStockTake
        Try
            ' Returns a table rather than a row, holding zero or one record since the key is
            ' unique.
            Dim strSql As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], [InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] FROM [iInventoryStockTake] WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)
                Using sdaDataAdapter As New SqlDataAdapter(scmCommand)
                    ' Created before Fill, so a missing key gives an empty table.
                    GetDataTable = New clsDtiInventoryStockTake
                    sdaDataAdapter.Fill(GetDataTable)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Checks that a sort order consists only of column names or positions,
    ''' each optionally followed by ASC or DESC, separated by commas.
    ''' </summary>
    Private Shared Function IsSafeOrderBy(strOrderBy As String) As Boolean
        ' Nothing is rejected here rather than producing an empty ORDER BY clause.
        If strOrderBy Is Nothing Then Return False
        ' The pattern accepts a comma-separated list of items. Each item is a bracketed name (any
        ' characters except ']'), a plain identifier starting with a letter or underscore, or a
        ' column position in digits. An item may be qualified by one dotted name and may be
        ' followed by ASC or DESC. For example, "InventoryStockTakeDate DESC,
        ' [InventoryStockTakeID]" and "2 asc" both pass, while a semicolon, parenthesis or quote
        ' outside square brackets makes the string fail.
        Dim strItem As String = "(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*|\d+)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))?(\s+(ASC|DESC))?"
        ' The anchors make the whole string match, so a valid list followed by any extra text is
        ' rejected. IgnoreCase lets asc, Desc and similar spellings through. An empty or all-blank
        ' string fails because every item needs at least one character.
        Return Regex.IsMatch(strOrderBy, "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$", RegexOptions.IgnoreCase)
    End Function

End Class
