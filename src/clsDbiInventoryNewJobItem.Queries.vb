' Reads rows of the iInventoryNewJobItem table into the typed table clsDtiInventoryNewJobItem, or
' returns a single clsDriInventoryNewJobItem row from it. Every query selects the same six
' columns. The parameter-driven variants build a WHERE clause from each SqlParameter's name,
' joining one condition per parameter with AND, and the Like variants use LIKE instead of = when
' the parameter's value is a String. The Sort variants pass the caller's ORDER BY text to
' ValidateOrderBy and then append it to the SQL. Each method opens its own connection from
' gConnectionString, fills through a SqlDataAdapter, and rethrows any failure except
' ThreadAbortException as an ApplicationException that carries the original as its inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

#Region " GET Methods "

    '###############################################################################
    '#
    '# Method:       GetDataRow
    '#
    '# Description:  Gets a single object given one or more
    '#               SqlParameter objects.
    '#
    '###############################################################################
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryNewJobItem

        ' Stays Nothing when the query returns no rows, so callers must check for Nothing; a
        ' missing row does not raise an exception.
        Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing

        Try

            ' Holds one condition text per parameter; they are joined with AND further down.
            Dim lstWhere As New List(Of String)
            ' The same six-column list is repeated in every method of this class, so a column
            ' change has to be made in each of them.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' The parameter name doubles as the column name: "@NewJobNo" yields the condition
            ' "[NewJobNo] = @NewJobNo", so names must match the table's columns exactly, apart
            ' from the '@'.
            For Each sp As SqlParameter In aspParams
                ' This check runs before any connection is opened; the ApplicationException it
                ' throws is caught by the general handler below and wrapped again, so the caller
                ' sees it as the inner exception.
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Trim removes '@' from both ends of the name, not only the leading one; only the
                ' bracketed column name goes into the SQL text, while the value travels as the
                ' parameter.
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' With the parameters @NewJobNo and @NewJobItemNo this yields " WHERE [NewJobNo] =
            ' @NewJobNo AND [NewJobItemNo] = @NewJobItemNo". With no parameters no WHERE is added
            ' and the whole table is queried.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' Each call gets a fresh connection; the methods here share no connection or
            ' transaction.
            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    ' The caller's own SqlParameter objects are attached, so their names must
                    ' match the placeholders written into the WHERE text above.
                    cmdSQL.Parameters.AddRange(aspParams)
                    ' The adapter runs the command's SELECT when Fill is called.
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' The table lives only inside this block; the row to return is taken from
                        ' it before it is disposed.
                        Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem
                            adpSQL.Fill(dtiInventoryNewJobItem)
                            ' Only the first row is kept even if several match, and with no ORDER
                            ' BY the server decides which row comes first. The DirectCast relies
                            ' on the typed table producing rows of type clsDriInventoryNewJobItem.
                            If dtiInventoryNewJobItem.Rows.Count > 0 Then driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
                        End Using
                    End Using
                End Using
                ' The enclosing Using would close the connection anyway, including when an
                ' exception occurs; this call releases it as soon as the read is done.
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not presented as an
            ' ApplicationException by the handler below.
            Throw

        Catch ex As Exception
            ' Every other error, including the '@' check above, is wrapped with the table name,
            ' and the original exception is kept as InnerException.
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return driInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataRowLike
    '#
    '# Description:  Gets a single object given one or more
    '#               SqlParameter objects.
    '#
    '###############################################################################
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryNewJobItem

        ' Nothing here means no row matched the conditions.
        Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing

        Try

            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Only String values get LIKE, so the caller supplies the wildcards: a value of
                ' "A1%" for @NewJobNo matches "A100" and "A1B", while "A1" without a wildcard
                ' matches only "A1". Numbers, dates and other non-String values fall through to
                ' equality.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    ' A DBNull value also lands here and gives "= @Name", which SQL Server does
                    ' not treat as true under its default ANSI_NULLS setting, so such a parameter
                    ' matches no row.
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' For example, @NewJobNo = "A1%" and @NewJobItemQty = 5 give " WHERE [NewJobNo] LIKE
            ' @NewJobNo AND [NewJobItemQty] = @NewJobItemQty".
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem
                            adpSQL.Fill(dtiInventoryNewJobItem)
                            ' Keeps the first of possibly many LIKE matches; the query has no
                            ' ORDER BY, so which match comes first is up to the server.
                            If dtiInventoryNewJobItem.Rows.Count > 0 Then driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
                        End Using
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return driInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataRow
    '#
    '# Description:  Gets a single object given InventoryNewJobItemID.
    '#
    '###############################################################################
    Friend Shared Function GetDataRow(ByVal lngInventoryNewJobItemID As Int64) As clsDriInventoryNewJobItem

        Dim driInventoryNewJobItem As clsDriInventoryNewJobItem = Nothing

        Try

            ' The WHERE clause is fixed here, so no parameter-name checking is needed.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    ' AddWithValue infers the SQL type from the Int64 argument (bigint), so the ID
                    ' is compared as a number.
                    cmdSQL.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        Using dtiInventoryNewJobItem As New clsDtiInventoryNewJobItem
                            adpSQL.Fill(dtiInventoryNewJobItem)
                            ' Nothing is returned when no row has this ID; if several rows had it,
                            ' only the first would be kept.
                            If dtiInventoryNewJobItem.Rows.Count > 0 Then driInventoryNewJobItem = DirectCast(dtiInventoryNewJobItem.Rows(0), clsDriInventoryNewJobItem)
                        End Using
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return driInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTable
    '#
    '# Description:  Gets all objects from iInventoryNewJobItem.
    '#
    '###############################################################################
    Friend Shared Function GetDataTable() As clsDtiInventoryNewJobItem

        ' Assigned only inside the Using block; if anything fails before that point, the method
        ' throws and never reaches the Return.
        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            ' There is no WHERE and no ORDER BY, so every row is loaded into memory in whatever
            ' order the server returns.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        ' A new table is created on each call, so callers never share the result
                        ' of an earlier call.
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        ' Fill leaves an already open connection open, which is why the explicit
                        ' Close below is still reached.
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        ' Returns an empty table, not Nothing, when the table has no rows.
        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTableSort
    '#
    '# Description:  Gets all objects from iInventoryNewJobItem, order by given
    '#               field(s).
    '#
    '###############################################################################
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            ' Runs before the SQL is built, so anything ValidateOrderBy throws is wrapped by the
            ' general handler below and no connection is opened.
            ValidateOrderBy(strOrderBy)
            ' The order text is appended as raw SQL, not as a parameter, because ORDER BY cannot
            ' take column names from parameters. For example, "[NewJobNo], [NewJobItemNo] DESC"
            ' ends the query with "ORDER BY [NewJobNo], [NewJobItemNo] DESC".
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] ORDER BY " & strOrderBy

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTable
    '#
    '# Description:  Gets a collection of objects, given one or more
    '#               SqlParameter objects.
    '#
    '###############################################################################
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Equality only, unlike the Like variants; a String value here must match the
                ' column exactly.
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' With no parameters there is no WHERE and the full table is returned, the same result
            ' as the parameterless overload.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    ' The placeholders written into the WHERE text are resolved against these
                    ' caller-supplied parameters.
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        ' Returns an empty table when nothing matches.
        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTableSort
    '#
    '# Description:  Gets a collection of objects, given one or more
    '#               SqlParameter objects, order by given field(s).
    '#
    '###############################################################################
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' Runs after the parameter loop, so a missing '@' is reported before a bad order text
            ' is.
            ValidateOrderBy(strOrderBy)
            ' ORDER BY has to follow the WHERE clause, which is why it is appended last. With
            ' @NewJobNo and "[NewJobItemNo]" the text ends "WHERE [NewJobNo] = @NewJobNo ORDER BY
            ' [NewJobItemNo]".
            strSQL &= " ORDER BY " & strOrderBy

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTableLike
    '#
    '# Description:  Gets a collection of objects, given one or more
    '#               SqlParameter objects.
    '#
    '###############################################################################
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' Same rule as GetDataRowLike: String values compare with LIKE and need the
                ' caller's wildcards, and other types compare with =.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' When no parameters are given, all rows come back, because no WHERE is added.
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        ' All matching rows are kept here, unlike GetDataRowLike, which keeps only
                        ' the first.
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTableLikeSort
    '#
    '# Description:  Gets a collection of objects, given one or more
    '#               SqlParameter objects, order by given field(s).
    '#
    '###############################################################################
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                ' A mix is allowed: String parameters become LIKE conditions and the rest stay
                ' equality conditions, all joined with AND.
                If TypeOf sp.Value Is String Then
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    lstWhere.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If lstWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            ' Validation happens only after the WHERE text is complete, so parameter-name errors
            ' surface first.
            ValidateOrderBy(strOrderBy)
            ' For example, @NewJobNo = "A1%" with "[NewJobItemNo] DESC" produces "... WHERE
            ' [NewJobNo] LIKE @NewJobNo ORDER BY [NewJobItemNo] DESC".
            strSQL &= " ORDER BY " & strOrderBy

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    cmdSQL.Parameters.AddRange(aspParams)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTable
    '#
    '# Description:  Gets a collection of objects, given InventoryNewJobItemID.
    '#
    '###############################################################################
    Friend Shared Function GetDataTable(ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            ' Unlike the GetDataRow overload for the same ID, this returns every row with that ID
            ' inside a table, so no match gives an empty table rather than Nothing.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    ' The bigint parameter is inferred from the Int64 argument, as in GetDataRow.
                    cmdSQL.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function

    '###############################################################################
    '#
    '# Method:       GetDataTableSort
    '#
    '# Description:  Gets a collection of objects, given InventoryNewJobItemID, order
    '#               by given field(s).
    '#
    '###############################################################################
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem

        Dim dtiInventoryNewJobItem As clsDtiInventoryNewJobItem

        Try

            ' Validated before the SQL string is assembled, so a rejected order text never reaches
            ' the server.
            ValidateOrderBy(strOrderBy)
            ' The ORDER BY only arranges rows that share this one ID, so it changes the result
            ' only when several rows have that ID.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID ORDER BY " & strOrderBy

            Using conSQL As New SqlConnection(gConnectionString)
                conSQL.Open()
                Using cmdSQL As New SqlCommand(strSQL, conSQL)
                    ' The ID is the only value passed as a parameter; the order text is already
                    ' part of the command text.
                    cmdSQL.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                    Using adpSQL As New SqlDataAdapter(cmdSQL)
                        dtiInventoryNewJobItem = New clsDtiInventoryNewJobItem
                        adpSQL.Fill(dtiInventoryNewJobItem)
                    End Using
                End Using
                conSQL.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " & ex.Message, ex)
        End Try

        Return dtiInventoryNewJobItem

    End Function


#End Region

End Class
