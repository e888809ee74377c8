Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiInventoryNewItem

#Region "Selection"

    '**
    '****f* clsDbiInventoryNewItem/GetRecordLike
    '** NAME
    '**   GetRecordLike -
    '** DESCRIPTION
    '**   This function gets a clsDsiInventoryNewItem typed dataset object
    '**   containing all fields of the table iInventoryNewItem matching
    '**   the where condition given by the specified parameters
    '**   using wildcard matching (where applicable).
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDsiInventoryNewItem typed dataset object containing
    '**   all fields of the table iInventoryNewItem matching
    '**   the where condition given by the specified parameters
    '**   using wildcard matching (where applicable).
    '******
    '
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryNewItem

        ' No transaction is passed to the command. So this must not run on a connection that has a
        ' pending local transaction, because SqlClient refuses such a command. The caller owns the
        ' returned dataset. With no parameters, it holds every row of the table.
        Dim dsiInventoryNewItem As clsDsiInventoryNewItem
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array, using wild card
            ' matching on string type parameters (if applicable)
            For Each spParam In aspParams
                ' The column name comes from the parameter name with '@' trimmed from both ends.
                ' For example, "@InventoryNewItemItemNo" becomes "[InventoryNewItemItemNo] LIKE
                ' @InventoryNewItemItemNo". The name goes into the SQL text as it is, so it must
                ' be a column of iInventoryNewItem, or the server rejects the query. A Nothing
                ' element in aspParams fails here with a NullReferenceException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' A string value is compared with LIKE, so the caller puts any wildcards in
                    ' the value itself, because none are added here. For example, "AB%" matches
                    ' every item number starting with AB, and "_" stands for one character. The
                    ' other values keep the plain equality below.
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A parameter whose Value is Nothing or DBNull.Value is not a String, so it
                    ' also gets "=" and not LIKE.
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' An empty parameter list adds no WHERE clause, so every row of the table is returned.
            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection)

            ' ADO.NET lets a SqlParameter belong to only one parameter collection at a time.
            ' Callers must pass parameter objects that are not attached to another command.
            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in dataset
                    dsiInventoryNewItem = New clsDsiInventoryNewItem
                    ' The source table name "iInventoryNewItem" has to match the typed dataset's
                    ' table. The rows then land in that typed table and not in a newly created
                    ' untyped one.
                    sdaAdapter.Fill(dsiInventoryNewItem, "iInventoryNewItem")
                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged so it is not wrapped in the
            ' ApplicationException below. The runtime would re-raise it at the end of the catch
            ' anyway.
            Throw
        Catch exError As Exception
            ' Every failure reaches the caller as an ApplicationException with the original as
            ' InnerException. This includes the missing-'@' exception thrown above, which is
            ' wrapped a second time here. Callers read InnerException for the real cause.
            Throw New ApplicationException("clsDbiInventoryNewItem.GetRecord: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        ' This line is reached only after Fill succeeded, because every failure path above throws.
        Return dsiInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataRow
    '** NAME
    '**   GetDataRow -
    '** DESCRIPTION
    '**   This function gets a first available clsDriInventoryNewItem
    '**   typed datarow object containing all fields of the table iInventoryNewItem
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '** RESULT
    '**   Returns a clsDriInventoryNewItem typed datarow object containing
    '**   all fields of the table iInventoryNewItem
    '**   Returns Nothing (null) if no matching record found.
    '******
    '
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) As clsDriInventoryNewItem

        ' This starts as Nothing, so a query with no matching row returns Nothing. stTransaction
        ' must be the connection's pending transaction when one is open. It may be Nothing when
        ' none is.
        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try
            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in dataset
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    Try
                        ' Fill opens the connection if it is closed and closes it again
                        ' afterwards. A connection that was already open is left open.
                        sdaAdapter.Fill(dtiInventoryNewItem)
                        If dtiInventoryNewItem.Rows.Count > 0 Then
                            ' Only the first row is kept. The query has no ORDER BY, so when
                            ' several rows match, which row comes first is up to the server.
                            ' DirectCast relies on clsDtiInventoryNewItem creating its rows as
                            ' clsDriInventoryNewItem.
                            driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)
                        End If
                    Finally
                        ' Dispose of datatable
                        If Not (dtiInventoryNewItem Is Nothing) Then dtiInventoryNewItem.Dispose()
                    End Try

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return driInventoryNewItem

    End Function

    ''' <summary>
    ''' This overload matches exactly. String values are compared with "=", so "%" and "_" in a
    ''' value are taken literally. With no parameters, it returns the first row of the whole table,
    ''' the same as the two-argument overload.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem

        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' Every condition uses "=" whatever the value type. Conditions are joined with
                ' AND, so a row must satisfy all of them.
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in dataset
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    Try
                        sdaAdapter.Fill(dtiInventoryNewItem)
                        If dtiInventoryNewItem.Rows.Count > 0 Then
                            driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)
                        End If
                    Finally
                        ' Dispose of datatable
                        If Not (dtiInventoryNewItem Is Nothing) Then dtiInventoryNewItem.Dispose()
                    End Try

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return driInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataRowLike
    '** NAME
    '**   GetDataRowLike -
    '** DESCRIPTION
    '**   This function gets a first available clsDriInventoryNewItem
    '**   typed datarow object containing all fields of the table iInventoryNewItem
    '**   matching the where condition given by the specified parameters
    '**   using wildcard matching (where applicable).
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDriInventoryNewItem typed datarow object containing
    '**   all fields of the table iInventoryNewItem
    '**   matching the where condition given by the specified parameters
    '**   using wildcard matching (where applicable).
    '**   Returns Nothing (null) if no matching record found.
    '******
    '
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal stTransaction As SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryNewItem

        ' This follows the same rules as GetRecordLike: LIKE for string values and "=" otherwise.
        ' Only the first returned row is kept, and it is Nothing when none match.
        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array, using wild card
            ' matching on string type parameters (if applicable)
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' Wildcards must already be inside the string value, since LIKE gets the value
                    ' exactly as passed.
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in dataset
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    Try
                        sdaAdapter.Fill(dtiInventoryNewItem)
                        If dtiInventoryNewItem.Rows.Count > 0 Then
                            ' With several matches, the row chosen here depends on the server's
                            ' row order, because no ORDER BY is sent.
                            driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)
                        End If
                    Finally
                        ' Dispose of datatable
                        If Not (dtiInventoryNewItem Is Nothing) Then dtiInventoryNewItem.Dispose()
                    End Try

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return driInventoryNewItem

    End Function

    ''' <summary>
    ''' This is a lookup by record ID. AddWithValue infers the SQL type from the Long argument,
    ''' which gives bigint. Returns Nothing when no row has this ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal lngInventoryNewItemID As Long) As clsDriInventoryNewItem

        Dim driInventoryNewItem As clsDriInventoryNewItem = Nothing
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem

        Try
            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem] WHERE [InventoryNewItemID] = @InventoryNewItemID"

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add recordID condition
                scSQLCmd.Parameters.AddWithValue("@InventoryNewItemID", lngInventoryNewItemID)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in dataset
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    Try
                        sdaAdapter.Fill(dtiInventoryNewItem)
                        ' The row is taken only when the ID matched. Otherwise the Nothing set at
                        ' the start is returned.
                        If dtiInventoryNewItem.Rows.Count > 0 Then
                            driInventoryNewItem = DirectCast(dtiInventoryNewItem.Rows(0), clsDriInventoryNewItem)
                        End If
                    Finally
                        ' Dispose of datatable
                        If Not (dtiInventoryNewItem Is Nothing) Then dtiInventoryNewItem.Dispose()
                    End Try

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataRow: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return driInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataTable
    '** NAME
    '**   GetDataTable -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem in primary key order.
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem in primary key order.
    '******
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction) As clsDtiInventoryNewItem

        ' The query sends no ORDER BY, so the row order is whatever the server returns. Use
        ' GetDataTableSort when the order matters. The caller owns and disposes the returned
        ' table.
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    ' The typed table is filled directly, so its own name does not matter here,
                    ' unlike the dataset fill in GetRecordLike.
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataTableSort
    '** NAME
    '**   GetDataTableSort -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem
    '**   in specified sort order.
    '** INPUTS
    '**   strOrderBy             : Sort order specification
    '**   scConnection           : SqlConnection object
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem
    '**   in specified sort order.
    '******
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction) As clsDtiInventoryNewItem

        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        ' Concatenating with "" turns a Nothing sort order into an empty one before the pattern
        ' check. An empty order passes the check, but it leaves a bare ORDER BY that the server
        ' rejects, and that error is reported wrapped below.
        Try
            ' Only column names, sort keywords and separators are allowed in the sort order
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then
                ' The pattern admits only letters, digits, underscores, square brackets,
                ' whitespace, commas and dots. So "[InventoryNewItemDate] DESC,
                ' InventoryNewItemID" passes, while any quote, semicolon, hyphen or parenthesis is
                ' refused. This exception is wrapped again by the catch below.
                Throw New ApplicationException("Invalid sort order specification: " + strOrderBy)
            End If

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem] ORDER BY " + strOrderBy

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataTable
    '** NAME
    '**   GetDataTable -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem
    '**   with primary key order matching the where condition given by
    '**   the specified parameters.
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem
    '**   with primary key order matching the where condition given by
    '**   the specified parameters.
    '******
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        ' This is an exact-match filter. The row order is the server's, since no ORDER BY is sent.
        ' The caller owns the returned table.
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                ' A string value here is compared with "=", so wildcard characters in it do not
                ' act as wildcards.
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    ' An empty result is returned as an empty table, not Nothing.
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function

    '**
    '****f* clsDbiInventoryNewItem/GetDataTableSort
    '** NAME
    '**   GetDataTableSort -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem
    '**   in specified sort order matching the where condition given by
    '**   the specified parameters.
    '** INPUTS
    '**   strOrderBy             : Sort order specification
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem
    '**   in specified sort order matching the where condition given by
    '**   the specified parameters.
    '******
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        ' This is an exact-match filter plus the checked sort order. The WHERE clause is built
        ' first and the sort order is checked next, so a bad sort order fails after the parameter
        ' names were checked.
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                End If
                aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The WHERE clause is appended here, before the ORDER BY added below, because SQL
            ' Server requires that clause order. Moving the sort step ahead of this would produce
            ' invalid SQL.
            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Only column names, sort keywords and separators are allowed in the sort order
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then
                ' Same check as the unfiltered sort: only letters, digits, underscores, brackets,
                ' whitespace, commas and dots are allowed.
                Throw New ApplicationException("Invalid sort order specification: " + strOrderBy)
            End If

            ' Add sort order to SQL select command
            strSQLCmd = strSQLCmd + " ORDER BY " + strOrderBy

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    ' Rows come back in the order given by strOrderBy, restricted to those
                    ' matching every parameter.
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function


    '**
    '****f* clsDbiInventoryNewItem/GetDataTableLike
    '** NAME
    '**   GetDataTableLike -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem
    '**   with primary key order matching the where condition given by
    '**   the specified parameters. Wild card string matching is used
    '**   where a string type parameter is given.
    '** INPUTS
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem
    '**   with primary key order matching the where condition given by
    '**   the specified parameters. Wild card string matching is used
    '**   where a string type parameter is given.
    '******
    '
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal stTransaction As SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        ' Wildcard filter over the whole table. String values use LIKE and the others "=". Returns
        ' an empty table when nothing matches.
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array, using wild card
            ' matching on string type parameters (if applicable)
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' The caller supplies "%" or "_" in the value. Without them, the LIKE has no
                    ' wildcard to expand.
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function


    '**
    '****f* clsDbiInventoryNewItem/GetDataTableLikeSort
    '** NAME
    '**   GetDataTableLikeSort -
    '** DESCRIPTION
    '**   This procedure gets a clsDtiInventoryNewItem typed datatable object
    '**   containing all records of the table iInventoryNewItem
    '**   in specified sort order matching the where condition given by
    '**   the specified parameters. Wild card string matching is used
    '**   where a string type parameter is given.
    '** INPUTS
    '**   strOrderBy             : Sort order specification
    '**   scConnection           : SqlConnection object
    '**   aspParams ()           : Array of where condition SqlParameter objects
    '** RESULT
    '**   Returns a clsDtiInventoryNewItem
    '**   typed datatable object containing
    '**   all records of the table iInventoryNewItem
    '**   in specified sort order matching the where condition given by
    '**   the specified parameters. Wild card string matching is used
    '**   where a string type parameter is given.
    '******
    '
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDtiInventoryNewItem

        ' Wildcard filter and sort order together. The WHERE clause is appended before the ORDER
        ' BY, and the sort order passes the same pattern check as the other sort methods.
        Dim dtiInventoryNewItem As clsDtiInventoryNewItem
        Dim aList As List(Of String)
        Dim spParam As SqlParameter
        Dim strSQLCmd As String
        Dim scSQLCmd As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try
            ' Define a List array join the where condition on it
            aList = New List(Of String)

            ' Assign SQL select command to retrieve data
            strSQLCmd = "SELECT [InventoryNewItemID], [InventoryNewItemDate], [InventoryNewItemUserName], [InventoryNewItemItemNo], [InventoryNewItemAltItemNo], [InventoryNewItemDescription], [InventoryNewItemCostPrice], [InventoryNewItemSalePrice] " & _
                        "FROM [iInventoryNewItem]"

            ' Add where condition given by aspParams array, using wild card
            ' matching on string type parameters (if applicable)
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ElseIf TypeOf spParam.Value Is String Then
                    ' String values use LIKE, so the wildcards come from the value itself.
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    aList.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If aList.Count > 0 Then
                ' Add where condition to SQL select command
                strSQLCmd = strSQLCmd & " WHERE " & Join(aList.ToArray, " AND ")
            End If

            ' Only column names, sort keywords and separators are allowed in the sort order
            If Not Regex.IsMatch(strOrderBy & "", "^[\w\[\]\s,\.]*$") Then
                ' The sort order is refused unless it holds only letters, digits, underscores,
                ' brackets, whitespace, commas and dots.
                Throw New ApplicationException("Invalid sort order specification: " + strOrderBy)
            End If

            ' Add sort order to SQL select command
            strSQLCmd = strSQLCmd + " ORDER BY " + strOrderBy

            ' Create SqlCommand object to retrieve data
            scSQLCmd = New SqlCommand(strSQLCmd, scConnection, stTransaction)

            Try
                ' Add given where conditions
                scSQLCmd.Parameters.AddRange(aspParams)

                ' Create SqlDataAdapter to retrieve data
                sdaAdapter = New SqlDataAdapter(scSQLCmd)

                Try
                    ' Execute SQL select command storing data in datatable
                    dtiInventoryNewItem = New clsDtiInventoryNewItem
                    sdaAdapter.Fill(dtiInventoryNewItem)

                Finally
                    ' Dispose of SqlDataAdapter
                    If Not (sdaAdapter Is Nothing) Then sdaAdapter.Dispose()
                End Try

            Finally
                ' Dispose of SqlCommand
                If Not (scSQLCmd Is Nothing) Then scSQLCmd.Dispose()
            End Try

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewItem.GetDataTable: Error retrieving data from table ""iInventoryNewItem"": " + exError.Message, exError)
        End Try

        Return dtiInventoryNewItem

    End Function
#End Region

End Class
