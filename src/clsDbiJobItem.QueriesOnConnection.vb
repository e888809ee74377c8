' Builds SELECT statements over the five columns of table iJobItem, runs them on a SqlConnection
' the caller supplies, and returns the rows in a clsDtiJobItem table or a clsDsiJobItem set. The
' query variants cover all rows, equality filters built from SqlParameter names, LIKE filters for
' parameters holding string values, and a lookup by JobItemID. Each variant can take a sort
' clause, which first passes through CheckOrderBy and is then appended after any WHERE clause.
' Every query method wraps failures in an ApplicationException that keeps the original as its
' inner exception, except ThreadAbortException, which passes through unchanged.
Imports System.Data.SqlClient, System.Windows.Forms

Friend Partial NotInheritable Class clsDbiJobItem

#Region " Get Data Methods "
    ''' <summary>
    ''' Checks that a sort clause names only columns of iJobItem, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <returns>The unchanged sort clause</returns>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The accepted names are the same five columns every query here selects, so a valid sort
        ' can only refer to a column that is in the result.
        Dim astrColumns() As String = {"JobItemID", "JobID", "ItemID", "JobItemQty", "JobItemSerial"}
        ' Each comma-separated term is checked on its own. For example, "JobID DESC, [ItemID]"
        ' yields the terms "JobID DESC" and " [ItemID]", and both must pass.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Empty entries are dropped, so "JobID   DESC" still splits into exactly two words. A
            ' blank term such as the one between the commas in "JobID,,ItemID" yields zero words.
            Dim astrWords() As String = strTerm.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' The term is rejected if it has no words, more than two words, a column outside the
            ' list, or a second word other than ASC or DESC. Brackets are stripped and case is
            ' ignored only for this check, so "[jobid] desc" passes.
            If astrWords.Length < 1 OrElse astrWords.Length > 2 OrElse Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse (astrWords.Length = 2 AndAlso Not {"ASC", "DESC"}.Contains(astrWords(1).ToUpperInvariant)) Then
                ' An empty or all-blank sort string fails here because its only term has no words.
                ' Every caller makes this call inside its Try block, so the caller reports this
                ' exception wrapped in an ApplicationException.
                Throw New ArgumentException("Invalid sort order: " + strOrderBy)
            End If
        Next
        ' The input is returned exactly as given, brackets and spacing included, so the SQL
        ' receives the caller's own text once it has passed the check.
        Return strOrderBy
    End Function

    ''' <summary>
    ''' Retrieves all data from iJobItem storing it in a DataTable.
    ''' </summary>
    ''' <returns>DataTable of iJobItem elements</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDbiJobItem.clsDtiJobItem
        Try
            ' The sort text is validated before any command is created, so a rejected clause never
            ' reaches the server.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] ORDER BY " + CheckOrderBy(strOrderBy)
            ' The Using blocks dispose only the command and the adapter. The connection belongs to
            ' the caller, who must close or dispose it.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    ' Fill opens the connection if it is closed and closes it again afterwards. If
                    ' the caller passes a connection that is already open, Fill leaves it open.
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Rethrowing keeps a thread abort from being wrapped in an ApplicationException, so
            ' callers still see the abort as it was raised.
            Throw
        Catch ex As Exception
            ' The wrapped exception carries the original message text and keeps the original
            ' exception as InnerException for diagnosis.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataTable.
    ''' </summary>
    ''' <returns>DataTable of iJobItem elements</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem
        Try
            ' Holds one "[column] = @name" condition for each parameter, to be joined with AND.
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                ' The leading "@" is required because the parameter name doubles as the
                ' placeholder in the SQL text.
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' The column name comes from the parameter name with its "@" removed, so a
                    ' parameter named "@JobID" produces "[JobID] = @JobID". Trim also removes any
                    ' trailing "@".
                    strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE clause is added and every row of iJobItem is returned.
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The same parameter objects that supplied the placeholder names now supply the
                ' values, so every placeholder in the text has a matching bound value.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    ' The table is filled with every matching row. If nothing matches, the result
                    ' is an empty table rather than Nothing.
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message and the inner exception follow the same pattern as the other query
            ' methods, so callers can handle failures from every variant in the same way.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataTable.
    ''' </summary>
    ''' <returns>DataTable of iJobItem elements</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' The parameters are validated in the order given, and the first one without "@"
            ' aborts the call before the connection is used.
            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' The conditions are built with the same name-to-column rule as the unsorted
                    ' equality filter.
                    strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                End If
            Next
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If
            ' ORDER BY must follow WHERE in SQL, so it is appended only after the criteria. For
            ' example, one parameter "@JobID" with the sort "ItemID" gives "... WHERE [JobID] =
            ' @JobID ORDER BY ItemID".
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The parameters are bound after the SQL text is complete. The sort clause adds no
                ' parameters of its own.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A sort clause rejected by CheckOrderBy also ends up here, reported as an
            ' ApplicationException.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataTable.
    ''' </summary>
    ''' <returns>DataTable of iJobItem elements</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            ' This loop differs from the equality filter only in choosing the comparison by the
            ' runtime type of each parameter's Value.
            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' A String value selects LIKE, so the caller supplies any wildcards. For
                    ' example, "@JobItemSerial" set to "AB%" matches serials starting with AB.
                    If TypeOf (aspParam.Value) Is String Then
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] LIKE " + aspParam.ParameterName)
                    Else
                        ' Values that are not strings, including Nothing, produce an equality
                        ' test. For example, "@JobID" set to 7 gives "[JobID] = @JobID".
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                    End If
                End If
            Next
            If strCriteria.Count > 0 Then
                ' The LIKE and equality conditions can be mixed freely, since they are all joined
                ' with AND.
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The parameters are bound unchanged, so a LIKE pattern reaches the server exactly
                ' as the caller wrote it.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures from the LIKE query are wrapped with the same message as the equality
            ' queries.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataTable.
    ''' </summary>
    ''' <returns>DataTable of iJobItem elements</returns>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' The comparison for each parameter is chosen by the type of its value,
                    ' exactly as in the unsorted LIKE query.
                    If TypeOf (aspParam.Value) Is String Then
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] LIKE " + aspParam.ParameterName)
                    Else
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                    End If
                End If
            Next
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If
            ' The sort is appended after the mixed LIKE and equality criteria. With no parameters,
            ' the result is the whole table in the requested order.
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The parameter names were already checked against the SQL text, so binding them
                ' here completes the command.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from validation, from the sort check and from the server all arrive here and
            ' leave as a single ApplicationException type.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves data for a single key from iJobItem storing it in a DataTableltem.
    ''' </summary>
    ''' <returns>DataTable containing iJobItem element</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobItemID As Int64) As clsDbiJobItem.clsDtiJobItem
        Try
            ' The key lookup uses a fixed placeholder, so no parameter-name rules apply to the
            ' caller.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID"

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' AddWithValue infers the SQL type from the Int64 argument. For example, 42 is
                ' sent as a bigint compared against [JobItemID].
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    ' The result holds the rows whose JobItemID equals the key, or is empty if
                    ' there are none.
                    sdaAdapter.Fill(dtiTable)
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failed key lookup is reported with the same message text as the filtered queries.
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same JobItemID lookup as the unsorted version, with a validated ORDER BY appended
    ''' after the WHERE clause.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobItemID As Int64) As clsDbiJobItem.clsDtiJobItem
        Try
            ' The sort text is checked while this string is being built, so an invalid clause
            ' throws before the command exists.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The key is bound the same way as in the unsorted lookup.
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtiTable As New clsDtiJobItem
                    sdaAdapter.Fill(dtiTable)
                    ' The caller receives a new table, which holds no reference to the command or
                    ' the adapter that filled it.
                    Return dtiTable
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiJobItem
        Try
            ' With no WHERE clause, the set receives every row of iJobItem.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    ' Fill puts the rows into the set's table named "iJobItem" and creates that
                    ' table if the set has none by that name.
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The DataSet variants use their own message prefix, so the text shows which return
            ' shape failed.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves all data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiJobItem
        Try
            ' This is the same validated ORDER BY used by the table variants, but the rows land in
            ' a set.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    ' The rows go into the "iJobItem" table of the set in the order the server
                    ' returned them.
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A sort clause rejected by CheckOrderBy is also reported through this message.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJobItem
        Try
            Dim strCriteria As New List(Of String)
            ' The filter uses the same rules as the DataTable equality filter: each parameter name
            ' maps to a column compared with "=".
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' For example, the parameters "@JobID" and "@ItemID" give "[JobID] = @JobID"
                    ' and "[ItemID] = @ItemID", which are later joined with AND.
                    strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                End If
            Next
            If strCriteria.Count > 0 Then
                ' With an empty ParamArray, this filter behaves like the unfiltered DataSet query.
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' Each placeholder built above has a bound parameter with the same name, which the
                ' server needs to run the statement.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    ' Fill adds the matched rows to the "iJobItem" table of the new set.
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The caller gets an ApplicationException whose InnerException holds the original
            ' error.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' Parameter names with a leading "@" map straight to bracketed column names in
                    ' the WHERE text.
                    strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                End If
            Next
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If
            ' The sort follows the WHERE clause. For example, the sort "JobItemQty DESC" gives
            ' "... WHERE ... ORDER BY JobItemQty DESC".
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    ' Sorted rows keep their server order when they are added to the "iJobItem"
                    ' table.
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    ' The type of the value decides the comparison: a String selects LIKE, and
                    ' anything else selects "=".
                    If TypeOf (aspParam.Value) Is String Then
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] LIKE " + aspParam.ParameterName)
                    Else
                        ' For example, an Int64 value for "@ItemID" gives "[ItemID] = @ItemID".
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                    End If
                End If
            Next
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The LIKE patterns are bound as ordinary parameter values, so their wildcards are
                ' read by the server's LIKE operator.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Errors from the DataSet LIKE query are wrapped in the same way as the other DataSet
            ' failures.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves filtered data from iJobItem storing it in a DataSet.
    ''' </summary>
    ''' <returns>DataSet of iJobItem elements</returns>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiJobItem
        Try
            Dim strCriteria As New List(Of String)
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem]"

            For Each aspParam As SqlClient.SqlParameter In aspParams
                If Not aspParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + aspParam.ParameterName)
                Else
                    If TypeOf (aspParam.Value) Is String Then
                        ' For example, "@JobItemSerial" set to "%X" gives "[JobItemSerial] LIKE
                        ' @JobItemSerial" and matches serials ending in X.
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] LIKE " + aspParam.ParameterName)
                    Else
                        strCriteria.Add("[" + aspParam.ParameterName.Trim("@"c) + "] = " + aspParam.ParameterName)
                    End If
                End If
            Next
            If strCriteria.Count > 0 Then
                strSelect += " WHERE " + Join(strCriteria.ToArray, " AND ")
            End If
            ' The ORDER BY is appended last, after all LIKE and equality criteria.
            strSelect += " ORDER BY " + CheckOrderBy(strOrderBy)

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The values are bound only after the full text, including the sort, has been
                ' assembled.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failure in the sort check, the parameter names or the server surfaces here as one
            ' ApplicationException.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves data for a single key from iJobItem storing it in a DataSetItem.
    ''' </summary>
    ''' <returns>DataSet containing iJobItem element</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngJobItemID As Int64) As clsDsiJobItem
        Try
            ' The set gets only the rows whose JobItemID equals the key.
            Dim strSelect As String = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial] FROM [iJobItem] WHERE [JobItemID] = @JobItemID"

            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection)
                ' The Int64 key is passed as a parameter, never concatenated into the SQL text.
                scCommand.Parameters.AddWithValue("@JobItemID", lngJobItemID)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsiSet As New clsDsiJobItem()
                    ' If the key does not exist, Fill adds no rows, and the returned set's
                    ' "iJobItem" table is empty or is not created.
                    sdaAdapter.Fill(dsiSet, "iJobItem")
                    Return dsiSet
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A failed key lookup into a set is reported with the DataSet message prefix and keeps
            ' the original exception inside.
            Throw New ApplicationException("clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " + ex.Message, ex)
        End Try
    End Function

#End Region


End Class 'clsDbiJobItem
