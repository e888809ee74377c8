' Reads rows of the iGoodsReceived table into the typed table, row and dataset classes
' clsDtiGoodsReceived, clsDriGoodsReceived and clsDsiGoodsReceived, over a connection the caller
' supplies. Every method selects the same seven columns and differs only in what it appends. That
' is either nothing, a single GoodsReceivedID, or caller-supplied SqlParameters whose names double
' as column names, matched by equality or, in the Like variants, by LIKE for string values. Sort
' variants pass their ORDER BY text through SafeOrderBy, which checks it against the shared column
' list before it is concatenated into the SQL. SqlDataAdapter.Fill opens a closed connection and
' closes it again afterwards, and leaves an already open one open, so callers may pass either.
' Failures other than thread aborts come back as an ApplicationException that wraps the original.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiGoodsReceived

#Region "Procedures"

    ''' <summary>
    ''' Columns that may be used in an ORDER BY clause.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = {"GoodsReceivedID", "PurchaseOrderID", "GoodsReceivedDateTime", "GoodsReceivedNote", "GoodsReceivedQty", "ItemID", "iEmployeeContactContactID"}

    ''' <summary>
    ''' Checks that an ORDER BY clause only holds known columns, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause (except for "ORDER BY" itself).</param>
    ''' <returns>The unchanged clause.</returns>
    Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
        ' A null, empty or all-blank clause is rejected before any splitting, since every caller
        ' prefixes the result with " ORDER BY " and would otherwise send an incomplete statement.
        If strOrderBy Is Nothing OrElse strOrderBy.Trim = "" Then
            Throw New ApplicationException("ORDER BY clause is empty.")
        End If
        ' Each comma-separated term is checked on its own. For example "ItemID DESC,
        ' [GoodsReceivedID]" yields the terms "ItemID DESC" and " [GoodsReceivedID]", and both
        ' pass.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Splitting on spaces with RemoveEmptyEntries lets several spaces separate column and
            ' direction, so "ItemID   ASC" still gives two words. Tabs or line breaks are not
            ' separators here and stay inside a word.
            Dim astrWords() As String = strPart.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus one direction word. A trailing comma,
            ' as in "ItemID,", leaves an empty term with zero words, and "ItemID DESC NULLS" has
            ' three words; both throw, and the message echoes the whole clause.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' Square brackets are stripped only for the lookup, so "[ItemID]" and "ItemID" are
            ' accepted alike. The bracketed form is what reaches the SQL, because the original
            ' string is returned.
            Dim strColumn As String = astrWords(0).Trim("["c, "]"c)
            ' The lookup ignores case, so "itemid" matches the list entry "ItemID". Any column not
            ' in astrOrderByColumns, and anything like a function call or expression, fails here;
            ' a new sortable column has to be added to that array.
            If Not astrOrderByColumns.Contains(strColumn, StringComparer.OrdinalIgnoreCase) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
            ' A second word must be ASC or DESC in any letter case. With one word, the server's
            ' default ascending order applies.
            If astrWords.Length = 2 AndAlso Not (astrWords(1).Equals("ASC", StringComparison.OrdinalIgnoreCase) OrElse astrWords(1).Equals("DESC", StringComparison.OrdinalIgnoreCase)) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If
        Next
        ' The input is returned as given, not rebuilt from the checked words, so the SQL text
        ' keeps the caller's spacing, brackets and letter case.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Gets a single data row.
    ''' No exception is raised if the row doesn't exist: the function returns Nothing instead.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDriGoodsReceived object.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriGoodsReceived
        ' Stays Nothing when the query returns no rows, which is how a missing row is reported to
        ' the caller instead of an exception.
        Dim drResult As clsDriGoodsReceived = Nothing
        Try
            ' There is no WHERE or ORDER BY, so the whole table is read and the row returned is
            ' whichever one the server yields first.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' The typed table goes out of scope when this block ends, but the row taken
                    ' from it is still returned, and that row keeps its reference to this table
                    ' object.
                    Using dtiResult As clsDtiGoodsReceived = New clsDtiGoodsReceived
                        ' Fill loads every row the query returns, even though only the first is
                        ' used.
                        sdaAdapter.Fill(dtiResult)
                        ' The cast expects rows of the typed table to be clsDriGoodsReceived
                        ' instances. With zero rows, drResult keeps its Nothing.
                        If dtiResult.Rows.Count > 0 Then drResult = DirectCast(dtiResult.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Thread aborts are caught first and rethrown unchanged, so the general handler below
            ' never wraps them.
            Throw    ' ignore these
        Catch ex As Exception
            ' Any other failure, such as a connection that cannot open or an SQL error, is
            ' rethrown as an ApplicationException naming the method and table, with the original
            ' kept as InnerException.
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Gets a single data row, with the supplied parameter(s) as the filter.
    ''' No exception is raised if the row doesn't exist: the function returns Nothing instead.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDriGoodsReceived object.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriGoodsReceived
        Dim drResult As clsDriGoodsReceived = Nothing
        Try
            ' Collects one condition per parameter. The conditions are joined with AND, so every
            ' supplied filter must hold for a row to match.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            ' Passing no parameters leaves the list empty and no WHERE is added, so this behaves
            ' like the unfiltered overload. Passing Nothing as the array fails in this loop and
            ' surfaces as the wrapped ApplicationException below.
            For Each spParam In aspParams
                ' The parameter name serves twice, once as the column and once as the placeholder,
                ' so it must be the column name with a leading '@'. A name without it is rejected,
                ' and that error is also wrapped by the catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim removes '@' from both ends to form the column, so "@ItemID" becomes
                ' "[ItemID] = @ItemID". The name must match a column of iGoodsReceived, or the
                ' server rejects the query.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Example: parameters @PurchaseOrderID and @ItemID give " WHERE [PurchaseOrderID] =
            ' @PurchaseOrderID AND [ItemID] = @ItemID".
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects themselves are added, carrying their values
                ' and types to the server. SqlClient lets a parameter belong to only one parameter
                ' collection at a time.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtiResult As clsDtiGoodsReceived = New clsDtiGoodsReceived
                        sdaAdapter.Fill(dtiResult)
                        ' Several rows may match the filter. Only the first returned is kept and
                        ' the rest are discarded.
                        If dtiResult.Rows.Count > 0 Then drResult = DirectCast(dtiResult.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Gets a single data row, with the supplied parameter(s) as the filter.
    ''' String parameters are tested with "LIKE", others with "=".
    ''' No exception is raised if the row doesn't exist: the function returns Nothing instead.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDriGoodsReceived object.</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriGoodsReceived
        Dim drResult As clsDriGoodsReceived = Nothing
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice rests on the runtime type of Value: a String gets LIKE, while
                ' numbers, dates and DBNull.Value get "=". For example, @GoodsReceivedNote set to
                ' "%damaged%" yields "[GoodsReceivedNote] LIKE @GoodsReceivedNote", which matches
                ' notes containing that word.
                If TypeOf spParam.Value Is String Then
                    ' The string is used as the pattern unchanged, so '%', '_' and '[' in it act
                    ' as wildcards. A string without them matches in effect like equality.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' Mixed filters combine with AND. For example, @ItemID = 5 and @GoodsReceivedNote =
            ' "A%" give "[ItemID] = @ItemID AND [GoodsReceivedNote] LIKE @GoodsReceivedNote".
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtiResult As clsDtiGoodsReceived = New clsDtiGoodsReceived
                        sdaAdapter.Fill(dtiResult)
                        ' As in the "=" overload, only the first of possibly many matches is
                        ' returned, and Nothing when none match.
                        If dtiResult.Rows.Count > 0 Then drResult = DirectCast(dtiResult.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Gets a single data row.
    ''' No exception is raised if the row doesn't exist: the function returns Nothing instead.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDriGoodsReceived object.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDriGoodsReceived
        Dim drResult As clsDriGoodsReceived = Nothing
        Try
            ' Here the filter is fixed to GoodsReceivedID and the key always travels as a
            ' parameter rather than as SQL text.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID"
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                ' The name must match the @GoodsReceivedID placeholder in the text above.
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    Using dtiResult As clsDtiGoodsReceived = New clsDtiGoodsReceived
                        sdaAdapter.Fill(dtiResult)
                        ' An ID with no matching row gives zero rows and a Nothing result.
                        If dtiResult.Rows.Count > 0 Then drResult = DirectCast(dtiResult.Rows(0), clsDriGoodsReceived)
                    End Using
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataRow: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Gets a datatable with all rows.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiGoodsReceived
        ' Left unassigned until inside the Try. Every path that skips the assignment ends in a
        ' throw, so the Return below only runs with a filled table.
        Dim dtiResult As clsDtiGoodsReceived
        Try
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    ' The table is created here but not disposed, so ownership passes to the
                    ' caller with the returned object.
                    dtiResult = New clsDtiGoodsReceived
                    ' A table with no rows yields an empty clsDtiGoodsReceived rather than
                    ' Nothing, unlike the GetDataRow overloads.
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a sorted datatable with all rows.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause (except for "ORDER BY" itself).</param>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            ' SafeOrderBy runs inside the Try, so a clause it rejects reaches the caller as an
            ' ApplicationException wrapping its own ApplicationException, and no query is sent.
            ' For "GoodsReceivedDateTime DESC" the statement ends with "ORDER BY
            ' GoodsReceivedDateTime DESC".
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] ORDER BY " & SafeOrderBy(strOrderBy)
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    ' Fill adds rows in the order the server sends them, so the table keeps the
                    ' requested sort.
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a filtered datatable.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same name-to-column rule as the row overloads: "@PurchaseOrderID" filters
                ' [PurchaseOrderID] by equality.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Without parameters no WHERE is added and the full table is returned.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    ' All matching rows are kept. No match gives an empty table, not Nothing.
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a filtered, sorted datatable.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause (except for "ORDER BY" itself).</param>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            ' Parameter names are checked before the ORDER BY, so a bad name is reported even when
            ' the sort clause is also invalid.
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' The ORDER BY must follow the WHERE in SQL, so it is appended last. Its text comes
            ' only from SafeOrderBy, while filter values travel as parameters. Example: @ItemID
            ' plus "GoodsReceivedDateTime DESC" give "... WHERE [ItemID] = @ItemID ORDER BY
            ' GoodsReceivedDateTime DESC".
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a filtered datatable, where string parameters are tested with "LIKE", others with "=".
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values switch the condition to LIKE. For example, "%late%" on
                ' @GoodsReceivedNote returns every row whose note contains "late", while an
                ' Integer @ItemID still filters by equality.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    ' Every matching row is loaded, in whatever order the server returns them,
                    ' since no ORDER BY is added.
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a filtered, sorted datatable, where string parameters are tested with "LIKE", others with "=".
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause (except for "ORDER BY" itself).</param>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <param name="aspParams">One or more SqlClient.SqlParameter objects used as filter.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same LIKE or "=" choice as GetDataTableLike; only the trailing ORDER BY differs.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' The sort text is checked before the command is built, so a rejected clause throws
            ' without anything being sent to the server.
            strSQL &= " ORDER BY " & SafeOrderBy(strOrderBy)
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a filtered datatable.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            ' Filtered on the single key column. The result is a table holding the matching rows,
            ' or an empty table when the ID does not exist, rather than the Nothing the GetDataRow
            ' overload gives.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID"
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                ' Bound as bigint through AddWithValue, the same way as in the GetDataRow overload
                ' that takes an ID.
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a sorted filtered datatable.
    ''' </summary>
    ''' <param name="strOrderBy">The ORDER BY clause (except for "ORDER BY" itself).</param>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDbiGoodsReceived.clsDtiGoodsReceived object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngGoodsReceivedID As Long) As clsDtiGoodsReceived
        Dim dtiResult As clsDtiGoodsReceived
        Try
            ' The ORDER BY still goes through SafeOrderBy although the filter is on one key value,
            ' so the same column list and ASC or DESC rule apply.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived] WHERE [GoodsReceivedID] = @GoodsReceivedID ORDER BY " & SafeOrderBy(strOrderBy)
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddWithValue("@GoodsReceivedID", lngGoodsReceivedID)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dtiResult = New clsDtiGoodsReceived
                    sdaAdapter.Fill(dtiResult)
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataTable: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dtiResult
    End Function

    ''' <summary>
    ''' Gets a dataset with all rows and some settings.
    ''' </summary>
    ''' <param name="scConnection">The SqlClient.SqlConnection object.</param>
    ''' <returns>A clsDsiGoodsReceived.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiGoodsReceived
        Dim dsResult As clsDsiGoodsReceived
        Try
            ' Same unfiltered query as GetDataTable; only the container that receives the rows
            ' differs.
            Dim strSQL As String = "SELECT [GoodsReceivedID], [PurchaseOrderID], [GoodsReceivedDateTime], [GoodsReceivedNote], [GoodsReceivedQty], [ItemID], [iEmployeeContactContactID] FROM [iGoodsReceived]"
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)
                Using sdaAdapter As SqlDataAdapter = New SqlDataAdapter(scCommand)
                    dsResult = New clsDsiGoodsReceived
                    ' Rows go into the dataset table named "iGoodsReceived", and Fill creates a
                    ' table of that name if the dataset has none. Code reading the result must
                    ' look the table up by that name.
                    sdaAdapter.Fill(dsResult, "iGoodsReceived")
                End Using
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw    ' ignore these
        Catch ex As Exception
            Throw New ApplicationException("clsDbiGoodsReceived.GetDataSet: Error retrieving data from table ""iGoodsReceived"": " & ex.Message, ex)
        End Try

        Return dsResult
    End Function

#End Region

End Class
