' Reads rows from the six columns of [iInventoryNewJobItem] over a SqlConnection the caller
' supplies, and returns the first matching row, a filled typed table or a typed dataset. Filters
' come either from a single ID value or from SqlParameters whose names double as column names, and
' the conditions are joined with AND. The "Like" variants compare string values with LIKE instead
' of "=". The "Sort" variants append an ORDER BY after any WHERE clause, and its text must first
' pass ValidateOrderBy. Each query method wraps any failure other than a thread abort in an
' ApplicationException that keeps the original as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewJobItem

#Region "Methods"

#Region "Get Data Row Functions"

    ' <summary>
    ' Fills a data table with records that fit the specified parameters
    ' </summary>

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDriInventoryNewJobItem
        ' driReturn stays Nothing when no row matches, so callers must test for Nothing; a missing
        ' record raises no exception.
        Dim driReturn As clsDriInventoryNewJobItem = Nothing

        Try
            ' Holds one condition per parameter, and the conditions are joined with AND below, so
            ' a row must satisfy every supplied parameter.
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            ' Each parameter name without its '@' is used as the column name, so parameters must
            ' be named exactly after columns: "@NewJobNo" with value 17 yields "[NewJobNo] =
            ' @NewJobNo".
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This exception is thrown inside the Try, so the generic Catch below rewraps
                    ' it, and callers see the method's prefixed message with this one as
                    ' InnerException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name. The column name goes into the SQL
                ' text inside brackets, while the value stays a bound parameter.
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next

            ' With an empty parameter list no WHERE clause is added and the whole table is
            ' queried, so the method then returns whichever row the server sends first.
            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            Using scmSelect As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached here. AddRange rejects a
                ' parameter already held by another command's collection, so each call needs fresh
                ' parameter objects.
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Using dtiReturn As New clsDtiInventoryNewJobItem
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards, while a connection that is already open is left open.
                        sdaAdapter.Fill(dtiReturn)
                        ' Only the first row is kept even when several match. The DirectCast
                        ' relies on clsDtiInventoryNewJobItem producing rows of type
                        ' clsDriInventoryNewJobItem.
                        If dtiReturn.Rows.Count > 0 Then driReturn = DirectCast(dtiReturn.Rows(0), clsDriInventoryNewJobItem)
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged, so they are not wrapped into
            ' ApplicationException like every other error.
            Throw
        Catch ex As Exception
            ' InnerException keeps the original SqlException or validation error for callers that
            ' need its details.
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return driReturn
    End Function

    ' <summary>
    ' Fills a data table with records that fit the specified parameters
    ' </summary>

    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDriInventoryNewJobItem
        Dim driReturn As clsDriInventoryNewJobItem = Nothing

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' The operator is chosen by the runtime type of Value. A string such as "12%"
                ' gives "[NewJobNo] LIKE @NewJobNo" and matches as a pattern, so any wildcards
                ' must be in the value itself.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Using dtiReturn As New clsDtiInventoryNewJobItem
                        sdaAdapter.Fill(dtiReturn)
                        ' The same single-row rule as GetDataRow applies: the first row, or
                        ' Nothing when none match.
                        If dtiReturn.Rows.Count > 0 Then driReturn = DirectCast(dtiReturn.Rows(0), clsDriInventoryNewJobItem)
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return driReturn
    End Function

    ' <summary>
    ' Gets a data row based on the primary key(s)
    ' </summary>

    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobItemID As Int64) As clsDriInventoryNewJobItem
        Dim driReturn As clsDriInventoryNewJobItem = Nothing

        Try
            ' The ID is the only filter and is bound as a parameter here, so this overload needs
            ' no name checks.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the parameter type from the Int64 argument, which maps to
                ' bigint.
                scmSelect.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    Using dtiReturn As New clsDtiInventoryNewJobItem
                        sdaAdapter.Fill(dtiReturn)
                        ' Nothing is returned when no row has this ID.
                        If dtiReturn.Rows.Count > 0 Then driReturn = DirectCast(dtiReturn.Rows(0), clsDriInventoryNewJobItem)
                    End Using
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataRow: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return driReturn
    End Function

#End Region

#Region "Get Data Table Functions"

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiInventoryNewJobItem
        ' It is assigned only inside the Try, and any failure leaves through the Catch, so
        ' execution never reaches the Return with it unassigned.
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            ' With no WHERE clause, every row of the table is loaded into memory.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            Using scmSelect As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    ' Unlike the table in GetDataRow, this table is not in a Using block, so it
                    ' survives and is handed to the caller.
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            ' ValidateOrderBy runs while the string is built, so an invalid sort throws before any
            ' command exists, and the Catch below wraps that error.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmSelect As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' Same mapping of names to columns as GetDataRow, but all matching rows are
                ' returned, and an empty parameter list returns the whole table.
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        ' An empty table, not Nothing, comes back when nothing matches.
        Return dtiReturn
    End Function

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            ' ORDER BY must follow the WHERE clause in SQL. The sort text is inserted literally,
            ' which is why it has to pass ValidateOrderBy first.
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' Same split between LIKE and equality as GetDataRowLike, but every matching row
                ' is returned rather than only the first.
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        ' An empty table is returned when no row fits the patterns.
        Return dtiReturn
    End Function

    ' <summary>
    ' Fills a data table
    ' </summary>

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            Dim lstWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                If TypeOf (spParam.Value) Is String Then
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
                Else
                    lstWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then strSQL += " WHERE " + Join(lstWhere.ToArray, " AND ")
            ' Here the sort follows the mixed filter, e.g. "WHERE [NewJobNo] LIKE @NewJobNo ORDER
            ' BY NewJobItemNo DESC".
            strSQL += " ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

    ' <summary>
    ' Gets a data table based on the primary key(s)
    ' </summary>

    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID"

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                ' An ID that is not found yields an empty table, not Nothing.
                scmSelect.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

    ' <summary>
    ' Gets a data table based on the primary key(s)
    ' </summary>

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryNewJobItemID As Int64) As clsDtiInventoryNewJobItem
        Dim dtiReturn As clsDtiInventoryNewJobItem

        Try
            ' The sort text comes after the ID filter and is still validated, even though it only
            ' orders rows with this ID.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] WHERE [InventoryNewJobItemID] = @InventoryNewJobItemID ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmSelect As New SqlCommand(strSQL, scConnection)
                scmSelect.Parameters.AddWithValue("@InventoryNewJobItemID", lngInventoryNewJobItemID)
                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dtiReturn = New clsDtiInventoryNewJobItem
                    sdaAdapter.Fill(dtiReturn)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataTable: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dtiReturn
    End Function

#End Region

#Region "Get Data Set Functions"

    ' <summary>
    ' Fills a data set
    ' </summary>

    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryNewJobItem
        Dim dsiReturn As clsDsiInventoryNewJobItem

        Try
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem]"

            Using scmSelect As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dsiReturn = New clsDsiInventoryNewJobItem
                    ' Filling with a table name loads the rows into the dataset's table of that
                    ' name, and Fill creates that table if the dataset does not already define it.
                    sdaAdapter.Fill(dsiReturn, "iInventoryNewJobItem")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dsiReturn
    End Function


    ' <summary>
    ' Fills a data set
    ' </summary>

    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryNewJobItem
        Dim dsiReturn As clsDsiInventoryNewJobItem

        Try
            ' As in GetDataTableSort, an invalid sort fails here before any command is built and
            ' is rewrapped with the GetDataSet prefix.
            Dim strSQL As String = "SELECT [InventoryNewJobItemID], [InventoryNewJobItemDate], [InventoryNewJobItemUserName], [NewJobNo], [NewJobItemNo], [NewJobItemQty] FROM [iInventoryNewJobItem] ORDER BY " & ValidateOrderBy(strOrderBy)

            Using scmSelect As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scmSelect)
                    dsiReturn = New clsDsiInventoryNewJobItem
                    ' The sorted rows keep their ORDER BY order inside the named table.
                    sdaAdapter.Fill(dsiReturn, "iInventoryNewJobItem")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewJobItem.GetDataSet: Error retrieving data from table ""iInventoryNewJobItem"": " + ex.Message, ex)
        End Try

        Return dsiReturn
    End Function

#End Region

#Region "Helper Functions"

    ' <summary>
    ' Accepts only a list of column names, each optionally followed by ASC or DESC
    ' </summary>

    Private Shared Function ValidateOrderBy(ByVal strOrderBy As String) As String
        ' A name is either a bracketed identifier that contains no brackets, such as [New Job No],
        ' or a plain identifier that starts with a letter or underscore, such as NewJobNo.
        Const strName As String = "(\[[^\[\]]+\]|[A-Za-z_][A-Za-z0-9_]*)"
        ' A term allows one dot qualifier and an optional direction, as in "t.NewJobNo DESC".
        ' Numeric positions such as "2" and expressions are rejected because no name may start
        ' with a digit or contain operators.
        Const strTerm As String = strName & "(\." & strName & ")?(\s+(ASC|DESC))?"

        ' The anchored pattern requires one or more comma-separated terms and nothing else, and
        ' IgnoreCase accepts "desc" or "Asc". Nothing, an empty string and text such as "NewJobNo;
        ' DELETE" all throw. Column names are not checked against the table, so an unknown name
        ' passes here and fails only when the query runs.
        If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*$", RegexOptions.IgnoreCase) Then
            ' When called from the query methods, this exception is caught and wrapped by the
            ' caller's own Catch.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If

        ' The input is returned unchanged, including any surrounding whitespace, so the caller's
        ' exact text is what the SQL receives.
        Return strOrderBy
    End Function

#End Region

#End Region

End Class
