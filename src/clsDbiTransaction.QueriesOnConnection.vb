Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiTransaction

#Region " Public Shared Methods "

#Region "   GetDataRow() "

    ''' <summary>
    ''' Retrieves a strongly-typed data row using the given parameters.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used (for string
    ''' values) in a "LIKE" clause. The value will be used as the
    ''' comparison.</param>
    ''' <returns>A strongly-typed data row (or null if there were
    ''' no matching rows)</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriTransaction

        ' **** This routine assumes that you are seeking
        ' **** a unique row of data.

        ' Declare a strongly-typed DAO data record to return.
        Dim driTransaction As clsDriTransaction = Nothing

        ' Returns Nothing only when no row matches; every failure throws instead. Fill opens a
        ' closed connection for the call and closes it again afterwards, and it leaves an already
        ' open connection open.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            ' Each parameter adds exactly one condition. Two parameters with the same name declare
            ' the same variable twice, and the server rejects the statement.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name is checked before the statement is sent, so a missing "@" fails without
                ' a database round trip. This throw is inside the Try, so the caller sees it
                ' wrapped in a second ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                ' String values are matched with LIKE, so the caller writes the wildcards into the
                ' value. "%box%" finds notes containing "box", "box" alone behaves as an exact
                ' match, and an underscore or square bracket in the value also acts as a pattern
                ' character. Any other type, including a Long, a Date or DBNull, is compared with
                ' "=". A DBNull compared with "=" matches no rows under the server's default null
                ' rules.
                If TypeOf spParam.Value Is String Then
                    ' The column name is taken from the parameter name: Trim strips "@" from both
                    ' ends, so "@ContactID" filters column [ContactID]. The name must spell a
                    ' column of iTransaction exactly; only the value travels as a parameter.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] = " & spParam.ParameterName)
                End If
            Next spParam

            ' With no parameters the query has no WHERE clause and covers the whole table. This
            ' method then returns whichever row the server delivers first.
            If strWhere.Count > 0 Then
                ' Filters are joined with AND, so every one must hold. Example:
                ' @iTransactionTypeID = 3 and @iTransactionNote = "%box%" give "WHERE
                ' [iTransactionTypeID] = @iTransactionTypeID AND [iTransactionNote] LIKE
                ' @iTransactionNote".
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's own parameter objects are attached to this command, not copies of
                ' them. SqlClient lets a parameter belong to only one command's collection at a
                ' time, so passing the same objects to a second call fails; new parameter objects
                ' are needed for each call.
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the DA using the DAO and db connection.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create a new DAO object to hold the records
                    Using dtiTransaction As New clsDtiTransaction

                        ' Fill the DAO object.
                        sdaAdapter.Fill(dtiTransaction)

                        ' If there are rows, transfer the first.
                        If dtiTransaction.Rows.Count > 0 Then
                            ' Only the first row is kept, and any further matches are dropped
                            ' without error. The query has no ORDER BY, so when a pattern matches
                            ' several rows the server decides which one comes first. The returned
                            ' row still belongs to its table after the Using block ends, because
                            ' disposing a DataTable does not clear its rows.
                            driTransaction = DirectCast( _
                                dtiTransaction.Rows(0), clsDriTransaction)
                        End If
                    End Using

                End Using

            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it keeps its own type and is not reported as a
            ' data error.
            Throw

        Catch excEx As Exception
            ' Any failure above reaches the caller as an ApplicationException with the original
            ' kept as InnerException. This covers the "@" check, SQL errors and a missing
            ' connection, so callers need to catch only this one type.
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataRow: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return driTransaction

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data row, using the Primary Key.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use</param>
    ''' <param name="lngiTransactionID">The value for the "iTransactionID" column</param>
    ''' <returns>A strongly-typed data row, or Nothing</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngiTransactionID As Long) _
            As clsDriTransaction

        ' **** This routine assumes that you are seeking
        ' **** a unique row of data.

        ' Declare a strongly-typed DAO data record to return.
        Dim driTransaction As clsDriTransaction = Nothing

        ' Key lookup: at most one row is expected, so Nothing means the key does not exist in
        ' iTransaction.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The key travels as a parameter, never as text spliced into the SQL.
                scmdSQL.Parameters.AddWithValue( _
                    "@iTransactionID", lngiTransactionID)

                ' Create the DA using the DAO and db connection.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create a new DAO object to hold the records
                    Using dtiTransaction As New clsDtiTransaction

                        ' Fill the DAO object.
                        sdaAdapter.Fill(dtiTransaction)

                        ' If there are rows, transfer the first.
                        If dtiTransaction.Rows.Count > 0 Then
                            ' Same first-row rule as in GetDataRowLike. The key should match at
                            ' most one row, so no row is dropped here.
                            driTransaction = DirectCast( _
                                dtiTransaction.Rows(0), clsDriTransaction)
                        End If
                    End Using

                End Using

            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataRow: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return driTransaction

    End Function

#End Region

#Region "   GetDataTable() "

    ''' <summary>
    ''' Retrieves a strongly-typed data table.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' Returns every row of iTransaction, in whatever order the server gives. The returned
        ' table is not disposed here; it belongs to the caller.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            ' Create the command object.
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using

            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' The sort text is checked while the statement is built, before any command exists. Bad
        ' sort text therefore never reaches the server and comes back as an ApplicationException.
        ' A Nothing sort value throws too; there is no unsorted fallback.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction] " & _
                "ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object.
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using

            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used in a "="
    ''' clause. The value will be used as the comparison.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' Exact-match filter. With no parameters it returns the whole table, the same as the
        ' parameterless overload.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            ' In this variant every filter uses "=", even for strings. "%" and "_" in a string
            ' value are therefore compared as literal characters, not as wildcards.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                    & "] = " & spParam.ParameterName)
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The same attach rule as in GetDataRowLike applies: these parameter objects
                ' cannot be reused in another call.
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used in a "="
    ''' clause. The value will be used as the comparison.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' Same equality filters as GetDataTable with parameters, followed by the checked sort.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                    & "] = " & spParam.ParameterName)
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' ORDER BY must follow the WHERE clause, so this append has to stay after the filter
            ' step.
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table using the given parameters.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used (for string
    ''' values) in a "LIKE" clause. The value will be used as the
    ''' comparison.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' Same LIKE or "=" split by value type as in GetDataRowLike, but every matching row is
        ' kept.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table using the given parameters.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used (for string
    ''' values) in a "LIKE" clause. The value will be used as the
    ''' comparison.</param>
    ''' <returns>A strongly-typed data table.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' LIKE filters as in GetDataTableLike, followed by the checked sort.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                If TypeOf spParam.Value Is String Then
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] LIKE " & spParam.ParameterName)
                Else
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                        & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Appended after the WHERE clause for the same reason as in GetDataTableSort.
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table, using the Primary Key.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use</param>
    ''' <param name="lngiTransactionID">The value for the "iTransactionID" column</param>
    ''' <returns>A strongly-typed data table</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngiTransactionID As Long) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' Returns a table of zero or one row rather than Nothing, so callers test Rows.Count to
        ' detect a missing key.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddWithValue( _
                    "@iTransactionID", lngiTransactionID)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data table, using the Primary Key.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use</param>
    ''' <param name="lngiTransactionID">The value for the "iTransactionID" column</param>
    ''' <returns>A strongly-typed data table</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngiTransactionID As Long) _
            As clsDtiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstTable As clsDtiTransaction

        ' The sort text is still required and checked, even though a key match yields at most one
        ' row. A Nothing or rejected value throws before the query runs.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID " & _
                "ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddWithValue( _
                    "@iTransactionID", lngiTransactionID)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstTable = New clsDtiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstTable)

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataTable: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstTable

    End Function

#End Region

#Region "   GetDataSet() "

    ''' <summary>
    ''' Retrieves a strongly-typed data set.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <returns>A strongly-typed data set.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstCollection As clsDsiTransaction

        ' Fill puts the rows into the data set's table named "iTransaction". With a different name
        ' the adapter would add a separate table rather than fill the typed one.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            ' Create the command object.
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstCollection = New clsDsiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstCollection, "iTransaction")

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataSet: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstCollection

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data set.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <returns>A strongly-typed data set.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection) _
            As clsDsiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstCollection As clsDsiTransaction

        ' Whole table, sorted. The sort text follows the same checks as in GetDataTableSort.
        Try
            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction] " & _
                "ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object.
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstCollection = New clsDsiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstCollection, "iTransaction")

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataSet: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstCollection

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data set.
    ''' </summary>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used in a "="
    ''' clause. The value will be used as the comparison.</param>
    ''' <returns>A strongly-typed data set.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataSet( _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstCollection As clsDsiTransaction

        ' Equality-only filters as in GetDataTable with parameters. The result set holds the
        ' single "iTransaction" table.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                    & "] = " & spParam.ParameterName)
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstCollection = New clsDsiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstCollection, "iTransaction")

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataSet: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstCollection

    End Function

    ''' <summary>
    ''' Retrieves a strongly-typed data set.
    ''' </summary>
    ''' <param name="strOrderBy">Sort criteria for ORDER BY</param>
    ''' <param name="scConnection">The active connection to use.</param>
    ''' <param name="aspParams">Simplified statement of the parameter name
    ''' and its value. The name must begin with "@" and is used in a "="
    ''' clause. The value will be used as the comparison.</param>
    ''' <returns>A strongly-typed data set.</returns>
    ''' <exception cref="System.ApplicationException">A general application exception
    ''' with a detailed message.</exception>
    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDsiTransaction

        ' Declare a strongly-typed record collection.
        Dim dstCollection As clsDsiTransaction

        ' Equality filters, then the checked sort, loaded into the data set's "iTransaction"
        ' table.
        Try
            ' Generate the WHERE clauses
            Dim strWhere As New List(Of String)

            ' Build the SQL statement
            Dim strSQL As String = _
                "SELECT [iTransactionID], [iTransactionTypeID], " & _
                "[iTransactionDate], [iTransactionNote], [iTransactionQuantity], " & _
                "[ContactID], [InventoryItemTrackingID] " & _
                "FROM [iTransaction]"

            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " & _
                        spParam.ParameterName)
                End If

                strWhere.Add("[" & spParam.ParameterName.Trim("@"c) _
                    & "] = " & spParam.ParameterName)
            Next spParam

            If strWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(strWhere.ToArray(), " AND ")
            End If

            ' Appended after the WHERE clause, which SQL requires.
            strSQL &= " ORDER BY " & CheckedOrderBy(strOrderBy)

            ' Create the command object and parameter
            Using scmdSQL As New SqlClient.SqlCommand(strSQL, scConnection)
                scmdSQL.Parameters.AddRange(aspParams)

                ' Create the data adapter using the command object
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmdSQL)

                    ' Create the data set to hold the records.
                    dstCollection = New clsDsiTransaction

                    ' Now populate the data table using the data adapter.
                    sdaAdapter.Fill(dstCollection, "iTransaction")

                End Using
            End Using

        Catch thrEx As System.Threading.ThreadAbortException
            Throw

        Catch excEx As Exception
            Throw New ApplicationException( _
                "clsDbiTransaction.GetDataSet: Error retrieving data " & _
                "from table ""iTransaction"": " & excEx.Message, excEx)
        End Try

        ' Return the result.
        Return dstCollection

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Returns the sort criteria if they hold only column names, brackets,
    ''' dots, commas and sort directions.
    ''' </summary>
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String
        ' Sort text may hold only word characters, whitespace, dots, commas and square brackets.
        ' So "[iTransactionDate] DESC, [iTransactionID]" passes, and text with a quote, semicolon,
        ' hyphen or parenthesis is refused. An empty string also fails, because the pattern needs
        ' at least one character. Names are not checked against the table's columns, so an unknown
        ' name passes here and fails only when the server runs the query.
        If strOrderBy Is Nothing OrElse _
                Not Regex.IsMatch(strOrderBy, "^[\w\s.,\[\]]+$") Then
            ' Every caller reaches this inside its own Try block. The caller therefore receives
            ' this ArgumentException wrapped in an ApplicationException, with this message
            ' appended to the outer one.
            Throw New ArgumentException("Invalid sort criteria: " & strOrderBy)
        End If
        ' The text is returned unchanged; the check only accepts or rejects it and never rewrites
        ' it.
        Return strOrderBy
    End Function

End Class
