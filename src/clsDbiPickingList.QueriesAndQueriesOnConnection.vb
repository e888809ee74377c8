' Reads rows of the iPickingList table into typed datasets, typed tables and single typed rows,
' and every query selects the same five columns. Methods that take a parameter array build a WHERE
' clause from the parameter names. Each name goes through PickingListColumn, so only names from
' the fixed column list reach the SQL text, while the values travel as SQL parameters. The Like
' variants switch string-valued parameters to LIKE, and the Sort variants rebuild the caller's
' ORDER BY text through PickingListOrderBy. The dataset and record methods open and dispose their
' own connection from the application connection string, whereas the data-row and data-table
' methods run on a connection the caller supplies and keeps. Failures come back wrapped in an
' ApplicationException, except thread aborts, which pass through unchanged.
Partial Friend NotInheritable Class clsDbiPickingList

#Region " Select Methods "

#Region " GetDataSet "

    ''' <summary>
    ''' Gets records sorted by "strOrderBy". Use the "aspParams" parameters to filter the result set.
    ''' </summary>
    ''' <param name="strOrderBy">The "ORDER BY" term of the query.</param>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList"</remarks>
    Friend Shared Function GetDataSetSort _
     (ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingList

        ' Validation errors raised inside this Try, such as a missing "@", an unknown column or a
        ' bad sort term, are caught by the general handler below, so the caller receives them
        ' wrapped, with the original as InnerException.
        Try
            ' Collects one "[Column] = @Name" condition per parameter, in argument order; the
            ' conditions are later joined with AND, so a row must satisfy every one.
            Dim slParams As New List(Of String)

            ' The selected columns are exactly those listed in astrPickingListColumns, so any
            ' column that can be returned can also be filtered or sorted on.
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The check is case-sensitive on the first character only; a name such as "ItemID"
                ' is rejected here, before any SQL is built or any connection is opened.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' PickingListColumn returns the canonical spelling from astrPickingListColumns, so
                ' "@itemid" yields "[ItemID] = @itemid"; the placeholder keeps the caller's
                ' spelling, which matches the SqlParameter objects added to the command below.
                slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters, the WHERE clause is left out and the whole table is returned;
            ' "@PickingSlipID" and "@ItemID" give " WHERE [PickingSlipID] = @PickingSlipID AND
            ' [ItemID] = @ItemID".
            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            ' The caller's sort text is never appended as given: PickingListOrderBy rebuilds it
            ' from checked column names and directions, and it throws on anything else, including
            ' an empty string.
            strSQL &= " ORDER BY " & PickingListOrderBy(strOrderBy)

            ' The connection is created from the shared connection string and owned here; leaving
            ' the nested Using blocks through the Return below still disposes the adapter, the
            ' command and the connection.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The caller's SqlParameter objects are attached as they are, and a
                    ' SqlParameter can belong to only one parameter collection, so reusing objects
                    ' already attached to another command makes this throw.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        ' Fill writes into the dataset table named "iPickingList", which is the
                        ' name callers read rows from; when nothing matches, that table is empty
                        ' and the dataset is still returned.
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Rethrown unchanged so that a thread abort is not disguised as a data error.
            Throw
        Catch ex As Exception
            ' Any other failure, from Open, the SQL or the validation above, is wrapped with the
            ' table name and the original message, and the original is kept as InnerException.
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets filtered records. Strings are compared with LIKE.
    ''' </summary>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList"</remarks>
    Friend Shared Function GetDataSetLike _
     (ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingList

        ' Same flow as GetDataSetSort, but unsorted, and string values are matched with LIKE.
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            ' Parameters are processed in argument order, and that order fixes the order of the
            ' conditions in the WHERE clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Only values whose runtime type is String use LIKE; numbers, DBNull and Nothing
                ' fall to "=". No wildcards are added, so the caller must put them in the value:
                ' "BOX%" on @PickingListNote matches notes starting with BOX, while "BOX" alone
                ' behaves like an equality test.
                If TypeOf spParam.Value Is String Then
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
                End If
            Next

            ' A mixed call with @PickingListNote = "A%" and @ItemID = 7 produces " WHERE
            ' [PickingListNote] LIKE @PickingListNote AND [ItemID] = @ItemID".
            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            ' Opens its own connection; the caller needs none and cannot share a transaction with
            ' this query.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The parameter names added here must match the placeholders written into the
                    ' WHERE text above, which is why the same objects are used for both.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        ' The target table name must match the one the typed dataset and its
                        ' callers expect; an empty result still yields an empty table.
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets filtered records sorted by "strOrderBy". Strings are compared with LIKE.
    ''' </summary>
    ''' <param name="strOrderBy">The "ORDER BY" term of the query.</param>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList"</remarks>
    Friend Shared Function GetDataSetLikeSort _
     (ByVal strOrderBy As String, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingList

        ' Combines GetDataSetLike's filtering with GetDataSetSort's ordering.
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Uses the same runtime-type test as GetDataSetLike, so a numeric value passed as
                ' a string, for example "7", is compared with LIKE rather than "=".
                If TypeOf spParam.Value Is String Then
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Omitted when there are no parameters, which leaves a sorted full-table read.
            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            ' The sort is appended after the WHERE clause, as SQL requires; "itemid desc" becomes
            ' " ORDER BY [ItemID] DESC".
            strSQL &= " ORDER BY " & PickingListOrderBy(strOrderBy)

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Sorting adds no parameters; only the filter parameters are attached.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetDataSet { by PickingListID } "

    ''' <summary>
    ''' Overload which searches by all part of the primary key.
    ''' </summary>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList".</remarks>
    Friend Shared Function GetDataSet(ByVal lngPickingListID As Long) _
     As clsDsiPickingList
        ' The key is the only filter; the result holds the rows whose PickingListID equals the
        ' argument, and it is an empty table when there are none.
        Try
            ' The WHERE clause is fixed text, so no name validation is needed; the value is bound
            ' through @PickingListID.
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList] " & _
                "WHERE [PickingListID] = @PickingListID"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint.
                    scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        ' The dataset is returned even when empty; callers test the row count
                        ' rather than checking for Nothing.
                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetDataSet { by PickingListID , Sorted } "

    ''' <summary>
    ''' Overload which searches by all part of the primary key. Allows user to sort the results.
    ''' </summary>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList".</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                            ByVal lngPickingListID As Long) _
     As clsDsiPickingList
        ' The sort text comes first in the argument list, which keeps this overload apart from
        ' GetDataSetSort(String, ParamArray).
        Try
            ' The ORDER BY is built while the string is assembled, so an invalid sort term throws
            ' before any connection is opened; sorting only matters when several rows share the
            ' key.
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList] " & _
                "WHERE [PickingListID] = @PickingListID" & _
                " ORDER BY " & PickingListOrderBy(strOrderBy)
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Bound the same way as in GetDataSet(Long), with the type inferred from the
                    ' Long.
                    scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataSet: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetRecord "

    ''' <summary>
    ''' Overload which searches by all part of the primary key.
    ''' </summary>
    ''' <returns>Table containing retrieved records.</returns>
    ''' <remarks>Table name is always "iPickingList".</remarks>
    Friend Shared Function GetRecord(ByVal lngPickingListID As Long) _
     As clsDsiPickingList
        ' Runs the same query and returns the same dataset as GetDataSet(Long) for the same key;
        ' only the error message prefix differs.
        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList] " & _
                "WHERE [PickingListID] = @PickingListID"
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The single key parameter; no other filter is applied.
                    scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets specific record(s). Uses conditions from "aspParams".</summary>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>Table containing retrieved record(s).</returns>
    ''' <remarks>Table name is always "iPickingList"</remarks>
    Friend Shared Function GetRecord _
     (ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingList

        ' Filters with exact equality on every parameter and does not sort, so row order is
        ' whatever the server returns.
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Every value is compared with "=", including strings; a "%" in a string value is
                ' matched literally, not as a wildcard.
                slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
            Next

            ' Without parameters, the "record" result is the full table.
            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' The parameter objects must not already belong to another command's
                    ' collection, because the add would throw.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>Gets specific record(s). Uses conditions from "aspParams"; strings are compared with LIKE.</summary>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>Table containing retrieved record(s).</returns>
    ''' <remarks>Table name is always "iPickingList"</remarks>
    Friend Shared Function GetRecordLike _
     (ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiPickingList
        ' Same as GetRecord(ParamArray), except that string values are compared with LIKE.
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values use LIKE, so wildcards supplied in the value take effect; all
                ' other values use "=".
                If TypeOf spParam.Value Is String Then
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
                End If
            Next

            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()
                Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                    ' Binds the same objects whose names were written into the WHERE text.
                    scCommand.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                        Dim dsDataSet As New clsDsiPickingList
                        sdaAdapter.Fill(dsDataSet, "iPickingList")

                        Return dsDataSet
                    End Using
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetRecord: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#Region " GetDataRow Methods "

    ''' <summary>
    ''' Gets the first datarow of the table, if one exists.
    ''' </summary>
    ''' <param name="scConnection">An open and configured SqlConnection.</param>
    ''' <returns>A populated datarow or Nothing.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriPickingList

        ' Starts as Nothing, so an empty table, or a path that never assigns it, returns Nothing
        ' rather than throwing.
        Dim rowResult As clsDriPickingList = Nothing
        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            ' Runs on the caller's connection, which this method neither opens nor disposes;
            ' SqlDataAdapter.Fill opens a closed connection for the call and closes it again, but
            ' leaves an open one open.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResults As New clsDtiPickingList
                        ' All rows of the table are loaded even though only the first is kept.
                        sdaAdapter.Fill(dtResults)

                        ' Without an ORDER BY, the server decides which row comes first, so the
                        ' result is not tied to a particular key.
                        If dtResults.Rows.Count > 0 Then
                            rowResult = dtResults.Rows.Item(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
        ' The Return sits outside the Try, so Nothing comes back when there were no rows.
        Return rowResult
    End Function

    ''' <summary>
    ''' Gets the first datarow matching criteria, if one exists.
    ''' </summary>
    ''' <param name="scConnection">An open and configured SqlConnection.</param>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>A populated datarow or Nothing.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriPickingList

        ' Nothing is returned when no row matches the conditions.
        Dim rowResult As clsDriPickingList = Nothing
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Exact-equality conditions, built in argument order as in GetRecord(ParamArray).
                slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters, this behaves like the connection-only overload and returns the
            ' first row of the whole table.
            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameters are attached to a command on the caller's connection; the caller
                ' keeps ownership of that connection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResults As New clsDtiPickingList
                        sdaAdapter.Fill(dtResults)

                        ' When several rows match, only the first returned is kept, and the rest
                        ' are dropped with the table.
                        If dtResults.Rows.Count > 0 Then
                            rowResult = dtResults.Rows.Item(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
        Return rowResult
    End Function

    ''' <summary>
    ''' Gets the first datarow matching criteria, if one exists. Strings are compared with LIKE.
    ''' </summary>
    ''' <param name="scConnection">An open and configured SqlConnection.</param>
    ''' <param name="aspParams">Name-value pairs for each parameter. Names must include leading "@" and must match column
    ''' names (except the leading "@").</param>
    ''' <returns>A populated datarow or Nothing.</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                                          As clsDriPickingList

        ' Same as the filtered GetDataRow, except that string values are compared with LIKE.
        Dim rowResult As clsDriPickingList = Nothing
        Try
            Dim slParams As New List(Of String)

            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' A string value without wildcards matches like "=", so passing "%" gives any row
                ' with a non-null value in that column.
                If TypeOf spParam.Value Is String Then
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] LIKE " & spParam.ParameterName)
                Else
                    slParams.Add("[" & PickingListColumn(spParam.ParameterName) & "] = " & spParam.ParameterName)
                End If
            Next

            If slParams.Count > 0 Then strSQL &= " WHERE " & Join(slParams.ToArray, " AND ")

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResults As New clsDtiPickingList
                        sdaAdapter.Fill(dtResults)

                        ' Returns the first LIKE match; with wildcards, several rows can match,
                        ' and which one comes first is up to the server.
                        If dtResults.Rows.Count > 0 Then
                            rowResult = dtResults.Rows.Item(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
        Return rowResult
    End Function

    ''' <summary>Overload which searches by all part of the primary key.</summary>
    ''' <param name="scConnection">An open and configured SqlConnection.</param>
    ''' <returns>A populated datarow or Nothing.</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal lngPickingListID As Long) _
                                      As clsDriPickingList

        ' Looks up rows by key on the caller's connection; Nothing means no row has that key.
        Dim rowResult As clsDriPickingList = Nothing
        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList] " & _
                "WHERE [PickingListID] = @PickingListID"

            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The key value is the only parameter, with its type inferred from the Long.
                scCommand.Parameters.AddWithValue("@PickingListID", lngPickingListID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtResults As New clsDtiPickingList
                        sdaAdapter.Fill(dtResults)

                        ' If more than one row carried the same key, only the first would be
                        ' returned.
                        If dtResults.Rows.Count > 0 Then
                            rowResult = dtResults.Rows.Item(0)
                        End If
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataRow: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
        Return rowResult
    End Function

#End Region

#Region " GetDataTable "

    ''' <summary>
    ''' Gets the entire table.
    ''' </summary>
    ''' <param name="scConnection">An open and configured SqlConnection.</param>
    ''' <returns>Table containing retrieved records.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiPickingList
        ' Returns every row of the table through the caller's connection, with no filter and no
        ' order.
        Try
            Dim strSQL As String = _
                "SELECT " & _
                    "[PickingListID], " & _
                    "[PickingSlipID], " & _
                    "[PickingListQty], " & _
                    "[PickingListNote], " & _
                    "[ItemID] " & _
                "FROM [iPickingList]"

            ' The command uses the caller's connection; this method does not open, close or
            ' dispose it.
            Using scCommand As New SqlClient.SqlCommand(strSQL, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' Not wrapped in Using, because the table is returned; the caller owns it and
                    ' is responsible for disposing it.
                    Dim dtResults As New clsDtiPickingList
                    ' An empty table yields an empty DataTable rather than Nothing.
                    sdaAdapter.Fill(dtResults)

                    Return dtResults
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiPickingList.GetDataTable: Error retrieving data from table ""iPickingList"": " & ex.Message, ex)
        End Try
    End Function

#End Region

#End Region

    ''' <summary>
    ''' The fixed list of column names that filters and sorts may use, and the canonical spelling
    ''' written into generated SQL; a column must be listed here before it can be filtered or sorted
    ''' on.
    ''' </summary>
    Private Shared ReadOnly astrPickingListColumns() As String = _
        {"PickingListID", "PickingSlipID", "PickingListQty", "PickingListNote", "ItemID"}

    Private Shared Function PickingListColumn(ByVal strParameterName As String) As String
        For Each strColumn As String In astrPickingListColumns
            ' The comparison includes the "@", so the name must start with exactly one: "@@ItemID"
            ' or "ItemID" match nothing.
            If String.Equals("@" & strColumn, strParameterName, StringComparison.OrdinalIgnoreCase) Then Return strColumn
        Next
        ' Reached only when no column matched, so every name in generated SQL comes from the fixed
        ' list.
        Throw New ApplicationException("Parameter name does not match a column. Parameter: " & strParameterName)
    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated sort specification from checked parts, so only listed column
    ''' names and the words ASC or DESC reach the ORDER BY.
    ''' </summary>
    Private Shared Function PickingListOrderBy(ByVal strOrderBy As String) As String
        Dim slTerms As New List(Of String)
        ' Each comma-separated part becomes one sort term; "" or a trailing comma such as
        ' "ItemID," produce an empty part, which throws below. A Nothing argument fails on Split,
        ' and the calling method's Try wraps that error.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Splits on spaces, tabs and line breaks with empty entries removed, so "  ItemID \t
            ' DESC " yields {"ItemID", "DESC"}.
            Dim astrWords() As String = strPart.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                                      StringSplitOptions.RemoveEmptyEntries)
            ' A part must have a column alone or a column plus a direction; "ItemID DESC NULLS"
            ' has three words and is rejected, and the message shows the whole original text.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 Then
                Throw New ApplicationException("Invalid ORDER BY term: " & strOrderBy)
            End If
            Dim strName As String = astrWords(0)
            ' Removes one pair of enclosing brackets, so "[ItemID]" becomes "ItemID"; "[]" becomes
            ' empty and then fails the column lookup.
            If strName.Length > 1 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then
                strName = strName.Substring(1, strName.Length - 2)
            End If
            ' Reuses PickingListColumn by adding the "@" prefix and writes the canonical name back
            ' in brackets; "pickingslipid" becomes "[PickingSlipID]", and an unknown name throws
            ' there.
            Dim strTerm As String = "[" & PickingListColumn("@" & strName) & "]"
            If astrWords.Length = 2 Then
                ' Only ASC or DESC are accepted as the second word, in any letter case.
                If String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is upper-cased, so "desc" is written as "DESC".
                    strTerm &= " " & astrWords(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid ORDER BY term: " & strOrderBy)
                End If
            End If
            ' Terms are kept in the caller's order, which sets the sort priority.
            slTerms.Add(strTerm)
        Next
        ' "pickingslipid desc, [ItemID]" returns "[PickingSlipID] DESC, [ItemID]".
        Return Join(slTerms.ToArray, ", ")
    End Function

End Class
