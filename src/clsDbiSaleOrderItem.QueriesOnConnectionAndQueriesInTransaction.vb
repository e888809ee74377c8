' Runs read-only SELECT queries against the iSaleOrderItem table and hands the rows back in the
' typed clsDsiSaleOrderItem dataset or as a single clsDriSaleOrderItem row. Every method follows
' the same path: start from the fixed six-column select, optionally add a WHERE clause built from
' SqlParameter names or a key value, optionally add a checked ORDER BY, then run it through a
' SqlDataAdapter. The DataSet and Record methods use the connection alone, while the DataRow
' methods also take a SqlTransaction so they can run on a connection that has a pending
' transaction. Any failure except a thread abort is rethrown as an ApplicationException whose
' message names the method family and the table, with the original exception kept as the inner
' exception.
Partial Friend NotInheritable Class clsDbiSaleOrderItem

#Region " Retrieve Methods "

#Region " Get DataSet "

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <param name="aspParams">list of SqlParameters used to filter the result set, for example,
    ''' New SqlParameter("@LastName", txtLastName.Text)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiSaleOrderItem

        ' Holds one condition per supplied parameter, and these are later joined with AND, so
        ' every filter must hold for a row to be returned.
        Dim aWheres As New Generic.List(Of String)
        ' The same six-column select list is repeated in every method of this class part, so
        ' adding or renaming a column means changing each copy.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            For Each sp In aspParams
                ' The name must begin with '@' because it is used twice: with the '@' it is the
                ' SQL variable placeholder, and without it, as the bracketed column name. A name
                ' with no '@' would produce a clause that refers to no declared variable.
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Trim removes '@' from both ends. For example, a parameter named "@SaleOrderID"
                ' becomes the condition "[SaleOrderID] = @SaleOrderID", so every parameter name
                ' must match a real column name or the server rejects the query.
                aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            ' If no parameters are passed, no WHERE clause is added and the query returns every
            ' row in the table.
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            ' The sort text cannot be passed as a parameter, so it is checked before it is added
            ' to the SQL. Only word characters, square brackets, dots, commas and spaces are
            ' allowed, so "[ItemID] DESC, SaleOrderItemQty" passes, while text containing ';',
            ' quotes or parentheses is rejected. An empty string fails because the pattern needs
            ' at least one character, and Nothing makes Regex.IsMatch throw, which is wrapped
            ' below.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\., ]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' ORDER BY has to come after the WHERE clause, so this step must stay after the filter
            ' loop.
            sSql &= " ORDER BY " & strOrderBy
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                ' The caller's own SqlParameter objects are attached, so their names and values
                ' are used exactly as supplied to fill the placeholders written above.
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSetSort = New clsDsiSaleOrderItem
                    ' Fill puts the rows into the dataset's table named "iSaleOrderItem". If the
                    ' connection is closed, DbDataAdapter.Fill opens it and closes it again
                    ' itself.
                    sdaDataAdapter.Fill(GetDataSetSort, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not turned into an
            ' ApplicationException like other failures.
            Throw
        Catch ex As Exception

            ' Prefixes the method and table to the original message and keeps the original
            ' exception as InnerException. The "GetDataSet" label is shared by all the DataSet
            ' variants.
            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <param name="aspParams">list of SqlParameters used to filter the result set, for example,
    ''' New SqlParameter("@LastName", txtLastName.Text)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiSaleOrderItem

        ' Filters like GetDataSetSort does, except that String values are matched with LIKE, and
        ' the rows are not sorted.
        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The choice between LIKE and equality depends on the runtime type of the value,
                ' not on the column. A String value lets the SQL wildcards % and _ in it take
                ' effect, and a String without wildcards must match the whole value. Any other
                ' value, such as a Long or DBNull, uses equality, and under the default ANSI_NULLS
                ' setting an equality test against DBNull matches no rows.
                If TypeOf sp.Value Is String Then
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            ' Without parameters this returns the whole table, the same as GetDataSetSort.
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            ' There is no ORDER BY here, so the row order is whatever the server returns.
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSetLike = New clsDsiSaleOrderItem
                    ' Fills the table named "iSaleOrderItem" in a new typed dataset, so the caller
                    ' always gets a dataset back, even when it has zero rows.
                    sdaDataAdapter.Fill(GetDataSetLike, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <param name="aspParams">list of SqlParameters used to filter the result set, for example,
    ''' New SqlParameter("@LastName", txtLastName.Text)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiSaleOrderItem

        ' Combines the LIKE-or-equality filtering of GetDataSetLike with the checked sort of
        ' GetDataSetSort.
        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' The same type test as in GetDataSetLike: String values use LIKE and all other
                ' values use equality.
                If TypeOf sp.Value Is String Then
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            ' The sort text is checked only after the WHERE clause is built. It still happens
            ' before the command exists, so a rejected sort never reaches the server.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\., ]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            ' Appended last so that ORDER BY follows WHERE, as SQL requires.
            sSql &= " ORDER BY " & strOrderBy
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSetLikeSort = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetDataSetLikeSort, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        ' Filters on the key column alone. A key with no match gives a dataset whose table is
        ' empty, not Nothing.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem] " & _
            "WHERE [SaleOrderItemID] = @SaleOrderItemID"
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                ' AddWithValue takes the SQL type from the Long value, so the key is sent as a
                ' bigint parameter.
                scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSet = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetDataSet, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        ' strOrderBy is joined into the SQL when the string is declared, but the check below runs
        ' before any command is created, so an unchecked sort is never executed.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem] " & _
            "WHERE [SaleOrderItemID] = @SaleOrderItemID ORDER BY " & strOrderBy
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            ' Uses the same pattern as the other sort methods, so the allowed characters stay the
            ' same everywhere.
            If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^[\w\[\]\., ]+$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetDataSetSort = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetDataSetSort, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataSet: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " Get Record(s) "

    ''' <summary>
    ''' Returns a clsDsiSaleOrderItem containing all records in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <returns>A clsDsiSaleOrderItem containing the resulting records</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngSaleOrderItemID As Long) As clsDsiSaleOrderItem

        ' Runs the same query as GetDataSet with a key. Only the "GetRecord" label in the error
        ' message differs.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem] " & _
            "WHERE [SaleOrderItemID] = @SaleOrderItemID"
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    ' A new dataset is created for each call, so separate calls never share row
                    ' state.
                    GetRecord = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetRecord, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetRecord: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Equality-only filtering, the same as GetDataSetSort without the sort. Each parameter name
    ''' decides both the column and the placeholder.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiSaleOrderItem

        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Each condition is always an equality test, even for String values. Use
                ' GetRecordLike when wildcard matching is needed.
                aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If aWheres.Count > 0 Then
                ' With no parameters this reads the whole table.
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetRecord = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetRecord, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetRecord: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function
    ''' <summary>
    ''' Matches String values with LIKE and all other values with equality, and returns every
    ''' matching row in a dataset.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDsiSaleOrderItem

        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"

        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter

        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Example: a String value containing '%' gives "[Column] LIKE @Column" with the
                ' wildcard in effect, while a Long value for the same name would give "[Column] =
                ' @Column".
                If TypeOf sp.Value Is String Then
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            scCommand = New SqlClient.SqlCommand(sSql, scConnection)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    GetRecordLike = New clsDsiSaleOrderItem
                    sdaDataAdapter.Fill(GetRecordLike, "iSaleOrderItem")
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Uses the "GetRecord" label, which is shared with both GetRecord overloads.
            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetRecord: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function
#End Region

#Region " Get DataRow "

    ''' <summary>
    ''' Returns a clsDbiSaleOrderItem.clsDriSaleOrderItem containing the first record in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <returns>A clsDbiSaleOrderItem.clsDriSaleOrderItem containing the resulting data row</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction) As clsDriSaleOrderItem

        ' No WHERE and no ORDER BY, so every row is read just to return the first one, and which
        ' row comes first is left to the server.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] " & _
            "FROM [iSaleOrderItem]"
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter
        Dim dtDataTable As clsDtiSaleOrderItem

        Try
            ' The transaction is attached to the command because SQL Server requires a command to
            ' be enlisted in the connection's pending local transaction. Callers with no open
            ' transaction can pass Nothing.
            scCommand = New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
            Using scCommand
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    ' A standalone typed table is filled here instead of a dataset, because only
                    ' one row is needed.
                    dtDataTable = New clsDtiSaleOrderItem
                    Try
                        ' Fill is called without a table name because the target is the table
                        ' itself.
                        sdaDataAdapter.Fill(dtDataTable)
                        ' When the query returns no rows the return value is never assigned, so
                        ' the function returns Nothing. Callers must test for Nothing before using
                        ' the row.
                        If dtDataTable.Rows.Count > 0 Then
                            ' Item(0) is the first row in the order the server returned, typed as
                            ' clsDriSaleOrderItem.
                            GetDataRow = dtDataTable.Item(0)
                        End If
                    Finally
                        ' Runs whether or not Fill succeeded. The returned row is taken before
                        ' this point.
                        dtDataTable.Dispose()
                    End Try
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The same equality filter as GetRecord, but it runs inside the given transaction and returns
    ''' only the first matching row, or Nothing if none match.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
            As clsDriSaleOrderItem

        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"
        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter
        Dim dtDataTable As clsDtiSaleOrderItem
        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' For example, "@ItemID" becomes "[ItemID] = @ItemID". Several parameters are
                ' joined with AND.
                aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
            Next
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            ' The transaction must be the one pending on this connection, for the same reason as
            ' in the parameterless GetDataRow.
            scCommand = New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtDataTable = New clsDtiSaleOrderItem
                    Try
                        sdaDataAdapter.Fill(dtDataTable)
                        ' With zero matches the result stays Nothing. With several matches only
                        ' the first one the server returned is used, because there is no ORDER BY.
                        If dtDataTable.Rows.Count > 0 Then
                            GetDataRow = dtDataTable.Item(0)
                        End If
                    Finally
                        dtDataTable.Dispose()
                    End Try
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The LIKE-or-equality variant of GetDataRow: it runs inside the given transaction and returns
    ''' the first matching row or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, ByVal ParamArray aspParams As SqlClient.SqlParameter()) _
        As clsDriSaleOrderItem

        Dim aWheres As New Generic.List(Of String)
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem]"
        Dim sp As SqlClient.SqlParameter
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter
        Dim dtDataTable As clsDtiSaleOrderItem
        Try
            For Each sp In aspParams
                If sp.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                End If
                ' Only String values switch to LIKE. Numeric filters are still exact matches.
                If TypeOf sp.Value Is String Then
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                Else
                    aWheres.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next
            If aWheres.Count > 0 Then
                sSql &= " WHERE " & String.Join(" AND ", aWheres.ToArray)
            End If
            ' The command joins the given transaction so it can read on a connection that has a
            ' pending transaction.
            scCommand = New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
            Using scCommand
                scCommand.Parameters.AddRange(aspParams)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtDataTable = New clsDtiSaleOrderItem
                    Try
                        sdaDataAdapter.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then
                            ' Returns the first row only. Later matches are read and then
                            ' discarded along with the table.
                            GetDataRowLike = dtDataTable.Item(0)
                        End If
                    Finally
                        dtDataTable.Dispose()
                    End Try
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            ' Reports under the "GetDataRow" label, the same as the other row methods, so the
            ' message does not tell the overloads apart.
            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns a clsDbiSaleOrderItem.clsDriSaleOrderItem containing the first record in the iSaleOrderItem table.
    ''' </summary>
    ''' <param name="scConnection">source database connection (must be open)</param>
    ''' <returns>A clsDbiSaleOrderItem.clsDriSaleOrderItem containing the resulting data row</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal lngSaleOrderItemID As Long) As clsDriSaleOrderItem

        ' A lookup by key inside a transaction. At most one row is expected if SaleOrderItemID is
        ' unique, and a missing key returns Nothing.
        Dim sSql As String = _
            "SELECT [SaleOrderItemID], [SaleOrderID], [ItemID], " & _
            "[SaleOrderItemQty], [SaleOrderItemPrice], " & _
            "[SaleOrderItemPickedQty] FROM [iSaleOrderItem] " & _
            "WHERE [SaleOrderItemID] = @SaleOrderItemID"
        Dim scCommand As SqlClient.SqlCommand
        Dim sdaDataAdapter As SqlClient.SqlDataAdapter
        Dim dtDataTable As clsDtiSaleOrderItem

        Try
            scCommand = New SqlClient.SqlCommand(sSql, scConnection, stTransaction)
            Using scCommand
                ' The key is bound as a parameter, so no value text enters the SQL.
                scCommand.Parameters.AddWithValue("@SaleOrderItemID", lngSaleOrderItemID)
                sdaDataAdapter = New SqlClient.SqlDataAdapter(scCommand)
                Using sdaDataAdapter
                    dtDataTable = New clsDtiSaleOrderItem
                    Try
                        sdaDataAdapter.Fill(dtDataTable)
                        ' If no row has this key, the function falls through and returns Nothing
                        ' instead of throwing.
                        If dtDataTable.Rows.Count > 0 Then
                            GetDataRow = dtDataTable.Item(0)
                        End If
                    Finally
                        ' Disposes the table the row came from, after the row has been assigned to
                        ' the return value.
                        dtDataTable.Dispose()
                    End Try
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException _
                ("clsDbiSaleOrderItem.GetDataRow: Error retrieving data from table ""iSaleOrderItem"": " _
                & ex.Message, ex)

        End Try

    End Function

#End Region

#End Region

End Class
