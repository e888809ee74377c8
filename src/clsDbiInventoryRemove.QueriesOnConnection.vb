' Reads rows of the iInventoryRemove table over a connection the caller supplies and returns them
' as a new clsDtiInventoryRemove table or clsDsiInventoryRemove set. Every method sends the same
' eleven-column SELECT. Rows are filtered in one of two ways: by SqlParameters whose names double
' as column names, tested with = or, in the Like variants, with LIKE for string values; or by a
' single InventoryRemoveID. The Sort variants append an ORDER BY that CheckOrderBy checks against
' astrOrderByColumns first. Every failure other than a thread abort is rethrown as an
' ApplicationException that wraps the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryRemove

    ''' <summary>
    ''' Returns strOrderBy unchanged once every comma-separated item passes, or throws
    ''' ArgumentException quoting the whole expression. An item passes when it has one or two
    ''' space-separated words, its first word (brackets removed) matches a name in
    ''' astrOrderByColumns ignoring case, and any second word is ASC or DESC in any case. Example:
    ''' "[InventoryRemoveDate] desc, InventoryRemoveID" gives two items, checked as
    ''' "InventoryRemoveDate" with "desc" and "InventoryRemoveID" alone; it passes if both names are
    ''' in the list.
    ''' </summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' An empty string or a trailing comma produces an empty item, which has zero words and so
        ' fails. One bad item rejects the whole expression.
        For Each strItem As String In Split(strOrderBy, ",")

            ' Only spaces separate words, so a tab between column and direction leaves one word
            ' that fails the column lookup. RemoveEmptyEntries lets several spaces in a row count
            ' as one.
            Dim astrWords() As String = strItem.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            Dim blnValid As Boolean = astrWords.Length >= 1 AndAlso astrWords.Length <= 2

            If blnValid Then

                ' Trim strips every leading and trailing bracket, so "[Col]" and "Col" are looked
                ' up alike. The text returned later still keeps the brackets as the caller wrote
                ' them.
                Dim strColumn As String = astrWords(0).Trim("["c, "]"c)
                blnValid = Array.Exists(astrOrderByColumns, Function(strName) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))

            End If

            ' This runs only after the column matched. A third word was already rejected by the
            ' length test above.
            If blnValid AndAlso astrWords.Length = 2 Then
                blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse
                    String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
            End If

            If Not blnValid Then Throw New ArgumentException("Invalid sort expression: " & strOrderBy)

        Next

        ' The caller's own text is returned, not a rebuilt one, so the case and spacing the caller
        ' chose go into the SQL.
        Return strOrderBy

    End Function

    ''' <summary>
    ''' Adds one equality test per parameter, sorts by the checked expression, and fills a new
    ''' clsDtiInventoryRemove. With no parameters it returns every row in the requested order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            ' Each parameter name, minus its '@', names the column it filters, so
            ' "@InventoryRemoveJobNo" becomes "[InventoryRemoveJobNo] = @InventoryRemoveJobNo". If
            ' a name matches no column, the server rejects the query and the caller gets the
            ' wrapped ApplicationException.
            For Each spParam As SqlParameter In aspParams

                ' The '@' is required because the same name serves as the placeholder in the SQL
                ' text and, after trimming, as the column. This ApplicationException is raised
                ' inside the Try, so the catch below wraps it a second time.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' The conditions are joined with AND, so a row must satisfy every parameter; two
            ' parameters give "WHERE [A] = @A AND [B] = @B".
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' Values reach the server only as parameters, but the sort text is pasted into the
            ' SQL, so it is appended only after CheckOrderBy accepts each item. Its
            ' ArgumentException is also caught and wrapped below.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The caller's SqlParameter objects go straight into this command. A SqlParameter
                ' can belong to only one SqlParameterCollection, so the caller must pass
                ' parameters that are not attached to another command.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiInventoryRemove As New clsDtiInventoryRemove

                    ' Fill opens scConnection if it is closed and closes it again afterwards; an
                    ' open connection is left open. The command has no Transaction set, so the
                    ' connection must not have a pending local transaction, or the call fails and
                    ' surfaces as ApplicationException.
                    sdaAdapter.Fill(dtiInventoryRemove)
                    ' The return value is captured before the Using blocks dispose the adapter and
                    ' command. The returned table is not disposed along with them.
                    Return dtiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            ' A thread abort is rethrown as it is, so the general catch below does not wrap it.
            Throw

        Catch excError As Exception

            ' Wraps any other failure, including the name and sort checks above, and keeps the
            ' original as InnerException. Every DataTable overload uses the same "GetDataTable"
            ' prefix, so the inner exception is what identifies the actual cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Builds the filter the same way as GetDataTableSort, except that string values are tested
    ''' with LIKE. No ORDER BY is added, so rows come back in whatever order the server returns.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' The test uses the runtime type of Value, so a string passed for a non-text
                ' column still gets LIKE, and a Nothing or DBNull value falls to the equality
                ' branch.
                If TypeOf (spParam.Value) Is String Then

                    ' The value is sent unchanged, so a caller who wants partial matches puts % or
                    ' _ in it. For example, "@InventoryRemoveSiteName" with "North%" matches every
                    ' site name that starts with North.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The placeholders were written into the SQL from these same parameter names, so
                ' each placeholder has a matching parameter.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiInventoryRemove As New clsDtiInventoryRemove

                    ' When nothing matches, the typed table comes back empty, not Nothing.
                    sdaAdapter.Fill(dtiInventoryRemove)
                    Return dtiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Combines the LIKE-for-strings filter of GetDataTableLike with the checked ORDER BY of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' As in GetDataTableLike, only String values switch to LIKE; every other value is
                ' compared with =.
                If TypeOf (spParam.Value) Is String Then

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' The sort goes after WHERE, as SQL requires. An invalid expression throws here,
            ' before any SqlCommand exists, so no query reaches the server.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiInventoryRemove As New clsDtiInventoryRemove

                    sdaAdapter.Fill(dtiInventoryRemove)
                    Return dtiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Uses a fixed query to fetch the rows whose InventoryRemoveID equals the given value. The
    ''' table is empty when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long) As clsDtiInventoryRemove

        Try

            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' AddWithValue infers the SQL type from the Long, so the parameter is a bigint.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiInventoryRemove As New clsDtiInventoryRemove

                    sdaAdapter.Fill(dtiInventoryRemove)
                    Return dtiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Runs the single-ID query with a checked ORDER BY appended. VB picks this overload over the
    ''' ParamArray one whenever the third argument is a Long.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long) As clsDtiInventoryRemove

        Try

            ' CheckOrderBy runs while the string is being built, so a bad sort throws before any
            ' command is created.
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dtiInventoryRemove As New clsDtiInventoryRemove

                    sdaAdapter.Fill(dtiInventoryRemove)
                    Return dtiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table, unfiltered and unsorted, into a new clsDsiInventoryRemove. A call
    ''' with only a connection binds to this overload, not to the ParamArray one.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As clsDsiInventoryRemove

        Try

            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    ' Rows go into the DataSet table named "iInventoryRemove". Fill uses that
                    ' table if the typed set already defines it and creates it otherwise.
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            ' Every DataSet overload uses the same "GetDataSet" prefix; the wrapped inner
            ' exception carries the real cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Reads the whole table into a new DataSet, sorted by the checked expression.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDsiInventoryRemove

        Try

            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    ' Loads the same named table as GetDataSet, so callers read the sorted rows
                    ' from "iInventoryRemove".
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters with one equality test per parameter, as GetDataTableSort does, but fills a DataSet
    ''' and adds no sort.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' The column comes from the parameter name with '@' removed, so a parameter named
                ' after a column filters on exactly that column.
                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With no parameters the WHERE clause is left out and every row is returned.
            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    ' The same parameter objects stay in this command's collection, so they cannot
                    ' be passed to another of these methods afterwards.
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Filters with one equality test per parameter and sorts by the checked expression, loading
    ''' the rows into a DataSet.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' The expression is checked only after the WHERE text is complete, but still before
            ' the command is created.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Fills a DataSet using the mixed LIKE and = filter of GetDataTableLike, with no sort.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' A string value gets LIKE even if it holds no wildcard; then it matches only the
                ' whole value.
                If TypeOf (spParam.Value) Is String Then

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Fills a DataSet using the LIKE-for-strings filter and the checked ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Try

            Dim strWhere As New List(Of String)
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " _
                        & spParam.ParameterName)

                ' Non-string values, including numbers and dates, use = as in the other variants.
                If TypeOf (spParam.Value) Is String Then

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)

                Else

                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

                End If

            Next

            If strWhere.Count > 0 Then strSQL &= " WHERE " & Join(strWhere.ToArray, " AND ")
            ' A rejected sort is wrapped like any other error, so callers see ApplicationException
            ' rather than ArgumentException.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSQL, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

    ''' <summary>
    ''' Fills a DataSet with the rows whose InventoryRemoveID equals the given value, using the same
    ''' fixed query as the matching GetDataTable.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove

        Try

            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' The name written here matches the placeholder in strSQL exactly; changing either
                ' one alone makes the server reject the query.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Dim dsiInventoryRemove As New clsDsiInventoryRemove

                    ' With no matching ID, the named table holds no rows and the set is still
                    ' returned.
                    sdaAdapter.Fill(dsiInventoryRemove, "iInventoryRemove")
                    Return dsiInventoryRemove

                End Using

            End Using

        Catch excThreadAbort As Threading.ThreadAbortException

            Throw

        Catch excError As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & excError.Message, excError)

        End Try

    End Function

End Class
