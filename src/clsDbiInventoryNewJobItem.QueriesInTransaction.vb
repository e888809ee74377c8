' Reads rows of the iInventoryNewJobItem table through a connection and transaction supplied by
' the caller, and returns them as a single typed row, a typed data table or a typed dataset. Every
' query selects the same six columns. The variants differ only in the WHERE clause (none, the
' primary key, or equality or LIKE tests built from SqlParameter names) and in an optional ORDER
' BY. Column names and sort orders from callers are checked against strColumnPattern by
' CheckColumnName and CheckOrderBy before they are put into SQL text, while values travel only as
' parameters. Any failure other than a thread abort is rethrown as an ApplicationException that
' keeps the original as InnerException.
Imports System.Text.RegularExpressions

Friend Partial NotInheritable Class clsDbiInventoryNewJobItem

#Region "Custom Functions"

    '**---------------------------------------------------------------
    '** Allowed column names of the table
    '**---------------------------------------------------------------
    Private Const strColumnPattern As String = "(InventoryNewJobItemID|InventoryNewJobItemDate|InventoryNewJobItemUserName|NewJobNo|NewJobItemNo|NewJobItemQty)"

    '**---------------------------------------------------------------
    '** Check that a sort order only names columns of the table
    '**---------------------------------------------------------------
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' A null sort order becomes an empty string, and splitting on commas gives one part per
        ' sort term: "NewJobNo DESC, [NewJobItemNo]" yields "NewJobNo DESC" and " [NewJobItemNo]",
        ' and each is trimmed before matching. Empty or null input leaves one empty part, which
        ' fails the pattern, so every caller must name at least one column.
        For Each strPart As String In If(strOrderBy, "").Split(","c)
            ' Each term may start with the prefix iInventoryNewJobItem. (with or without
            ' brackets), then a column from strColumnPattern (with optional brackets), then an
            ' optional ASC or DESC after whitespace. Case is ignored, and the ^ and $ anchors
            ' reject any text outside that shape.
            If Not Regex.IsMatch(strPart.Trim, "^(\[?iInventoryNewJobItem\]?\.)?\[?" & strColumnPattern & "\]?(\s+(ASC|DESC))?$", RegexOptions.IgnoreCase) Then
                ' The message carries the whole original string. Callers run this inside their Try
                ' blocks, so this exception reaches them wrapped in their own
                ' ApplicationException.
                Throw New System.ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
        ' The input is returned as given, not rebuilt, so the caller's spelling, brackets and
        ' spacing go into the SQL unchanged.
        Return strOrderBy
    End Function

    '**---------------------------------------------------------------
    '** Check that a name is a column of the table
    '**---------------------------------------------------------------
    Private Shared Function CheckColumnName(ByVal strColumn As String) As String
        ' The parentheses in strColumnPattern make ^ and $ apply to the whole alternation, so only
        ' an exact column name passes; "NewJobNo" passes, while "NewJobNoX" or "NewJobNo OR 1=1"
        ' fail. Case is ignored, so "newjobno" also passes and is used as written.
        If Not Regex.IsMatch(strColumn, "^" & strColumnPattern & "$", RegexOptions.IgnoreCase) Then
            Throw New System.ApplicationException("Unknown column: " & strColumn)
        End If
        ' The name is returned exactly as given so the caller can wrap it in brackets.
        Return strColumn
    End Function

    '**---------------------------------------------------------------
    '** Get a single data row 
    '**---------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal lngInventoryNewJobItemID As Int64) As clsDriInventoryNewJobItem
        ' Stays Nothing when no row has the ID, so an unknown ID gives Nothing rather than an
        ' exception.
        Dim dri As clsDriInventoryNewJobItem = Nothing

        Try
            Dim strSql As String
            ' The ID is never concatenated into the text; it arrives through the
            ' @InventoryNewJobItemID parameter, which AddWithValue types as BigInt from the Int64
            ' value.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] " & _
                     "WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            ' Passing stTransaction runs the read inside the caller's transaction, so it sees that
            ' transaction's own uncommitted changes. stTransaction must belong to scConnection, or
            ' be Nothing when the connection has no open transaction.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameter
                scCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                ' Fill opens scConnection if it is closed and closes it again afterwards. When a
                ' transaction is in use, the connection is already open and stays open.
                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' The typed table is disposed when this Using ends, but the row taken from it
                    ' below keeps its values, because disposing a DataTable does not remove its
                    ' rows.
                    Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem
                        ' Fill table
                        sdaAdapater.Fill(dtiInventoryNewJobItem)
                        ' Return first element in table
                        If dtiInventoryNewJobItem.Rows.Count > 0 Then
                            ' Only the first row is returned and any further rows are ignored. The
                            ' cast needs the typed table to create its rows as
                            ' clsDriInventoryNewJobItem; otherwise InvalidCastException is raised
                            ' and wrapped by the catch below.
                            dri = CType(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
                        End If
                    End Using
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Return data
        Return dri
    End Function

    '**---------------------------------------------------------------
    '** Get a data table of all table elements
    '**---------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventoryNewJobItem

        ' Assigned only inside the Using block. Both catch blocks rethrow, so the Return below
        ' runs only after a successful Fill.
        Dim dti As clsDtiInventoryNewJobItem
        Try

            Dim strSql As String
            ' There is no WHERE clause, so every row of the table is loaded into memory at once.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' A new typed table is created on each call, so results never build up across
                    ' calls.
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Here the table may be empty but is never Nothing.
        Return dti
    End Function

    ''' <summary>
    ''' Same full-table read as GetDataTable above, but sorted by an ORDER BY list from the caller,
    ''' such as "NewJobItemDate DESC, NewJobNo".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventoryNewJobItem

        Dim dti As clsDtiInventoryNewJobItem
        Try

            Dim strSql As String
            ' CheckOrderBy runs while the string is built, inside the Try. An invalid, empty or
            ' null sort order therefore surfaces as the wrapped ApplicationException before any
            ' command is sent.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]" & _
                     " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        Return dti
    End Function

    '**---------------------------------------------------------------
    '** Get a data table with any given criteria
    '**---------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJobItem

        ' Each SqlParameter both names a column and carries its value: "@NewJobNo" with value 42
        ' becomes the condition [NewJobNo] = @NewJobNo.
        Dim dti As clsDtiInventoryNewJobItem
        Try
            ' parse parameters and build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' In the loop, Trim("@"c) strips @ from both ends to get the column name, and the name
            ' with its @ is kept as the placeholder. Several parameters are joined with AND, as in
            ' [NewJobNo] = @NewJobNo AND [NewJobItemNo] = @NewJobItemNo. With no parameters, no
            ' WHERE is added and the whole table is returned.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them to the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's own parameter objects are attached, so the placeholders in the text
                ' and the names in the collection match by construction. An ADO.NET parameter can
                ' sit in only one collection at a time, so each call needs parameter objects not
                ' already held by another command.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Reached only after Fill succeeded. An empty result is an empty table, not Nothing.
        Return dti
    End Function

    ''' <summary>
    ''' Combines the equality filter of the ParamArray GetDataTable with a checked ORDER BY list.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
                                            ByVal scConnection As SqlClient.SqlConnection,
                                            ByVal stTransaction As SqlClient.SqlTransaction,
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJobItem

        Dim dti As clsDtiInventoryNewJobItem
        Try
            ' parse parameters and build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' The same rules as the ParamArray GetDataTable apply: names need a leading @, must
            ' name a column of strColumnPattern, and conditions are joined with AND.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them to the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' SQL requires ORDER BY after WHERE, so it is appended once the filter is complete. A
            ' bad sort order still throws before the command is created.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' Parameters are added after the text is final. Their names must match the
                ' placeholders written into strSql above.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        Return dti
    End Function

    '**---------------------------------------------------------------
    '** Get a data table with any given criteria using LIKE 
    '** SQL statement instead of EQUALS statement. Supports '*' and
    '** '?' wildcards.
    '**---------------------------------------------------------------

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJobItem

        ' String values are compared with LIKE and all other values with =. @NewJobNo with value
        ' "A%" gives [NewJobNo] LIKE @NewJobNo, while @NewJobItemQty with value 5 gives
        ' [NewJobItemQty] = @NewJobItemQty.
        Dim dti As clsDtiInventoryNewJobItem
        Try
            ' parse parameters and build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' The type test is on sp.Value, not on the column. A value of Nothing or DBNull.Value
            ' is not a String, so it takes the = branch. String values reach LIKE exactly as
            ' passed, so the SQL Server LIKE wildcards % and _ inside them take effect.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them to the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                If TypeOf (sp.Value) Is String Then
                    ' use LIKE for string values
                    strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] LIKE " & sp.ParameterName)
                Else
                    ' use equals for other values
                    strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
                End If
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' A parameter that yields LIKE is the same object that supplies the pattern value,
                ' so the pattern is sent as data and never becomes part of the SQL text.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Returns all matches. A LIKE pattern with no wildcard characters behaves much like an
        ' equality test.
        Return dti
    End Function

    ''' <summary>
    ''' LIKE filtering as in GetDataTableLike, followed by a checked ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String,
                                                ByVal scConnection As SqlClient.SqlConnection,
                                                ByVal stTransaction As SqlClient.SqlTransaction,
                                                ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiInventoryNewJobItem

        Dim dti As clsDtiInventoryNewJobItem
        Try
            ' parse parameters and build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' The filter is built exactly as in GetDataTableLike, with LIKE for String values and
            ' = for the rest.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them to the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                If TypeOf (sp.Value) Is String Then
                    ' use LIKE for string values
                    strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] LIKE " & sp.ParameterName)
                Else
                    ' use equals for other values
                    strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
                End If
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' Appended after the optional WHERE, in the order SQL requires. A bad sort order
            ' aborts the call through the wrapped ApplicationException.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' Parameter names were already checked for a leading @ and a known column, so
                ' every parameter matches a placeholder in the text.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dti)
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' An empty table is returned when nothing matches.
        Return dti
    End Function


#Region "Get dataTable Overrides for Tables with Primary Key"

    '**---------------------------------------------------------------
    '** Get a data table for the primary key 
    '**---------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem

        ' Same query as GetDataRow, but it returns the typed table itself, which is empty rather
        ' than Nothing when no row has the ID.
        Dim dti As clsDtiInventoryNewJobItem
        Try

            Dim strSql As String
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] " & _
                     "WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            ' The ID goes in as a BigInt parameter through AddWithValue below, on the caller's
            ' connection and transaction.
            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameter
                scCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dti = New clsDtiInventoryNewJobItem
                    '  Fill table
                    sdaAdapater.Fill(dti)
                    '  Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' The table holds only rows whose InventoryNewJobItemID equals the given value.
        Return dti
    End Function

    ''' <summary>
    ''' Key lookup with an ORDER BY list checked by CheckOrderBy. The list has no effect on which
    ''' rows come back.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String,
                                            ByVal scConnection As SqlClient.SqlConnection,
                                            ByVal stTransaction As SqlClient.SqlTransaction,
                                            ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem

        Dim dti As clsDtiInventoryNewJobItem
        Try

            Dim strSql As String
            ' The sort order is checked while this string is built, so an empty or invalid list
            ' throws before the ID parameter is added.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] " & _
                     "WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID" & _
                     " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                ' Add parameter
                scCommand.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' A new table is created per call, so the caller owns it and may dispose it.
                    dti = New clsDtiInventoryNewJobItem
                    '  Fill table
                    sdaAdapater.Fill(dti)
                    '  Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        Return dti
    End Function

#End Region

    '**---------------------------------------------------------------
    '** Get a dataset of all table elements
    '**---------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiInventoryNewJobItem

        ' Loads the whole table into a typed dataset rather than a bare data table.
        Dim dsi As clsDsiInventoryNewJobItem
        Try

            Dim strSql As String
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' Fill with a source-table name puts the rows into the dataset table named
                    ' iInventoryNewJobItem, and creates a table with that name if the dataset has
                    ' none.
                    dsi = New clsDsiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dsi, "iInventoryNewJobItem")
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Both catch blocks rethrow, so the dataset returned here has always been filled, though
        ' its table may be empty.
        Return dsi
    End Function

    ''' <summary>
    ''' Full-table dataset read, sorted by an ORDER BY list that CheckOrderBy must accept.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiInventoryNewJobItem

        Dim dsi As clsDsiInventoryNewJobItem
        Try

            Dim strSql As String
            ' The ORDER BY text comes only from CheckOrderBy, which returns the caller's string
            ' unchanged after every comma-separated term passes.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]" & _
                     " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' The rows land in the iInventoryNewJobItem table of the dataset, in the
                    ' requested order.
                    dsi = New clsDsiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dsi, "iInventoryNewJobItem")
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        Return dsi
    End Function


    '**---------------------------------------------------------------
    '** Get a dataset with any given criteria
    '**---------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJobItem

        ' Equality filter as in the ParamArray GetDataTable, but the result is loaded into the
        ' dataset's iInventoryNewJobItem table.
        Dim dsi As clsDsiInventoryNewJobItem
        Try
            ' parse parameters and build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' Each parameter becomes [Column] = @Column. A name without a leading @, or with an
            ' unknown column, throws here and is wrapped by the catch below.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them to the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                ' The caller's parameter objects are attached as they are, so each one can be used
                ' by only this command at a time.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    dsi = New clsDsiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dsi, "iInventoryNewJobItem")
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        Return dsi
    End Function

    ''' <summary>
    ''' Dataset counterpart of the ParamArray GetDataTableSort: equality filter first, then a
    ''' checked ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String,
                                            ByVal scConnection As SqlClient.SqlConnection,
                                            ByVal stTransaction As SqlClient.SqlTransaction,
                                            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryNewJobItem

        Dim dsi As clsDsiInventoryNewJobItem
        Try
            ' parse parameters And build WHERE clause
            Dim strWhere As New List(Of String)
            ' sql
            Dim strSql As String
            ' The WHERE clause is built exactly as in GetDataSet with parameters.
            strSql = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Prepare parameters & add them To the command object
            For Each sp As SqlClient.SqlParameter In aspParams
                ' check name
                If Not sp.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' add parameter
                strWhere.Add("[" & CheckColumnName(sp.ParameterName.Trim("@"c)) & "] = " & sp.ParameterName)
            Next
            ' add WHERE clause if required
            If strWhere.Count > 0 Then strSql &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' Appended last because ORDER BY must follow WHERE. CheckOrderBy throws on an empty or
            ' invalid list.
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapater As New SqlClient.SqlDataAdapter(scCommand)
                    ' A new dataset per call, filled into its iInventoryNewJobItem table.
                    dsi = New clsDsiInventoryNewJobItem
                    ' Fill table
                    sdaAdapater.Fill(dsi, "iInventoryNewJobItem")
                    ' Return table
                End Using

            End Using

        Catch ex As Threading.ThreadAbortException
            ' Ignore Abort event
            Throw

        Catch ex As Exception
            ' process unhandled exception
            Throw New System.ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)

        End Try

        ' Reached only after Fill succeeded, because each catch path rethrows.
        Return dsi
    End Function


#End Region

End Class
