' Reads rows of the iItemCertify table into typed ADO.NET containers, and every query selects the
' same seven columns. GetDataSetSort and the GetRecord methods open their own connection from
' gConnectionString and fill a new clsDsiItemCertify under the table name iItemCertify. The
' GetDataRow and GetDataTable methods run on a connection the caller supplies and return a
' clsDtiItemCertify or its first row. Filters come either from a fixed ItemCertifyID parameter or
' from SqlParameters whose names, stripped of @, become column names joined with AND, and the Like
' variants compare string values with LIKE. Failures are rewrapped as ApplicationException, except
' thread aborts.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiItemCertify

#Region "Methods"
    '
    ' METHOD:	GetDataSetSort
    '
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal guidItemCertifyID As Guid) As clsDsiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID ORDER BY " & strOrderBy
            '
            Using scConnection As New SqlConnection(gConnectionString)
                ' strSQL is already complete here, with strOrderBy placed verbatim after ORDER BY,
                ' so it must be a valid sort list over the selected columns, such as
                ' [ItemCertifyDate] DESC. The connection stays open for the whole fill.
                scConnection.Open()
                '
                Using scSelect As New SqlCommand(strSQL, scConnection)
                    '
                    ' Add parameters.
                    '
                    scSelect.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)
                    '
                    Using daItemCertify As New SqlDataAdapter(scSelect)
                        ' A new typed dataset is built on each call, so the caller owns the result
                        ' and nothing is shared between calls.
                        Dim dsItemCertify As New clsDsiItemCertify()
                        ' Fill puts the result set into the dataset table named iItemCertify. An
                        ' unknown ItemCertifyID leaves that table empty and raises no error.
                        daItemCertify.Fill(dsItemCertify, "iItemCertify")
                        ' Assigning to the function name sets the return value, and execution then
                        ' leaves through the Using blocks, so the adapter and command are disposed
                        ' before the method returns.
                        GetDataSetSort = dsItemCertify
                    End Using 'daItemCertify
                End Using 'scSelect
                ' The connection is closed explicitly before the Using block disposes it; disposal
                ' alone would also close it.
                scConnection.Close()
            End Using 'scConnection
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged, so the general handler below does not turn
            ' them into ApplicationException.
            Throw
        Catch eEx As Exception
            ' Any other failure, whether in the connection, the SQL or the fill, is wrapped with a
            ' method label and the original message. The original exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataSet: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try

    End Function
    '
    '
    '
    ' METHOD:	GetRecord
    '
    Friend Overloads Shared Function GetRecord(ByVal guidItemCertifyID As Guid) As clsDsiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"
            '
            Using scConnection As New SqlConnection(gConnectionString)
                ' This is the same single-key lookup as GetDataSetSort, without ordering. The
                ' connection lives only for this call.
                scConnection.Open()
                '
                Using scSelect As New SqlCommand(strSQL, scConnection)
                    '
                    ' Add parameters.
                    '
                    scSelect.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)
                    '
                    Using daItemCertify As New SqlDataAdapter(scSelect)
                        ' A dataset is returned even when nothing matches. Callers check the row
                        ' count of its iItemCertify table instead of testing for Nothing.
                        Dim dsItemCertify As New clsDsiItemCertify()
                        daItemCertify.Fill(dsItemCertify, "iItemCertify")
                        GetRecord = dsItemCertify
                    End Using 'daItemCertify
                End Using 'scSelect
                scConnection.Close()
            End Using 'scConnection
        Catch eEx As Threading.ThreadAbortException
            ' This uses the same abort passthrough as the other methods.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try

    End Function

    '
    ' METHOD:	GetRecord
    '
    Friend Overloads Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' The base query has no WHERE. One equality clause per parameter is appended below, so
            ' an empty ParamArray returns every row of the table.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                ' Only the leading @ is checked. The rest of the name must be a real column of
                ' iItemCertify; otherwise the server rejects the statement and the error is
                ' wrapped below.
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim strips @ from both ends. For example, @ItemNo yields [ItemNo] = @ItemNo:
                ' the bracketed column name on the left and the same parameter supplying the value
                ' on the right.
                liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scConnection As New SqlConnection(gConnectionString)
                ' Example: parameters @ItemNo and @ItemCertifyStatus produce "... FROM
                ' [iItemCertify] WHERE [ItemNo] = @ItemNo AND [ItemCertifyStatus] =
                ' @ItemCertifyStatus". The conditions are joined only with AND.
                scConnection.Open()
                '
                Using scSelect As New SqlCommand(strSQL, scConnection)
                    '
                    ' Add parameters.
                    '
                    scSelect.Parameters.AddRange(aspParams)
                    '
                    Using daItemCertify As New SqlDataAdapter(scSelect)
                        ' AddRange above binds the caller's own SqlParameter objects. An
                        ' SqlParameter can sit in only one SqlParameterCollection at a time, so
                        ' each call needs parameter objects that are not already held by another
                        ' command.
                        Dim dsItemCertify As New clsDsiItemCertify()
                        ' The placeholder names in the WHERE text and the bound parameter names
                        ' are the same strings, so every placeholder has a value.
                        daItemCertify.Fill(dsItemCertify, "iItemCertify")
                        GetRecord = dsItemCertify
                    End Using 'daItemCertify
                End Using 'scSelect
                scConnection.Close()
            End Using 'scConnection
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts pass through unwrapped here as well.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try

    End Function
    '
    ' METHOD:	GetRecordLike
    '
    Friend Overloads Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' Built the same way as GetRecord with parameters, except that string values are
            ' compared with LIKE.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                ' The same @ prefix rule applies here as in the equality version.
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The operator is chosen from the runtime type of Value. A String gives LIKE;
                ' anything else, including DBNull or Nothing, gives =.
                If TypeOf spParam.Value Is String Then
                    ' No wildcards are added here, so the caller puts them in the value. For
                    ' example, @ItemNo = "AB%" matches items starting with AB, while "AB" with no
                    ' wildcard matches like an exact comparison.
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values, such as a Guid or a number, keep exact equality.
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scConnection As New SqlConnection(gConnectionString)
                ' From here the flow matches GetRecord: its own connection, a fresh dataset, and
                ' wrapped errors.
                scConnection.Open()
                '
                Using scSelect As New SqlCommand(strSQL, scConnection)
                    '
                    ' Add parameters.
                    '
                    scSelect.Parameters.AddRange(aspParams)
                    '
                    Using daItemCertify As New SqlDataAdapter(scSelect)
                        Dim dsItemCertify As New clsDsiItemCertify()
                        daItemCertify.Fill(dsItemCertify, "iItemCertify")
                        ' The returned dataset holds every row that satisfied all the conditions.
                        GetRecordLike = dsItemCertify
                    End Using 'daItemCertify
                End Using 'scSelect
                scConnection.Close()
            End Using 'scConnection
        Catch eEx As Threading.ThreadAbortException
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetRecord: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try

    End Function

    '
    ' METHOD:	GetDataRow
    '
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriItemCertify
        '
        Dim driItemCertify As clsDriItemCertify = Nothing
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' The caller's connection is used as given and is never opened or closed here.
                    ' SqlDataAdapter.Fill opens a closed connection for the duration of the fill
                    ' and closes it again, and it leaves an already open connection open.
                    Using dtItemCertify As New clsDtiItemCertify()
                        ' Every row of iItemCertify is loaded. With no ORDER BY, the row order is
                        ' whatever the server returns.
                        daItemCertify.Fill(dtItemCertify)
                        ' Only the first row is kept, and Nothing is returned when the table is
                        ' empty. The cast relies on the typed table creating its rows as
                        ' clsDriItemCertify.
                        If dtItemCertify.Rows.Count > 0 Then driItemCertify = CType(dtItemCertify.Rows(0), clsDriItemCertify)
                    End Using 'dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts keep their own type.
            Throw
        Catch eEx As Exception
            ' Other errors become ApplicationException, with the cause kept as InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
        Return (driItemCertify)
        '
    End Function
    '
    '
    '
    ' METHOD:	GetDataRow
    '
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriItemCertify
        '
        Dim driItemCertify As clsDriItemCertify = Nothing
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' Builds the WHERE text the same way as GetRecord with parameters, but runs on the
            ' caller's connection and keeps a single row.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter adds exactly one ANDed equality condition, so two parameters
                ' naming the same column give two clauses on that column.
                liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddRange(aspParams)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' The table exists only to receive the fill, so that its first row can be
                    ' taken.
                    Using dtItemCertify As New clsDtiItemCertify()
                        daItemCertify.Fill(dtItemCertify)
                        ' When several rows match, the first one the server returns is kept. With
                        ' no match the result is Nothing, so callers must test for it before
                        ' reading fields.
                        If dtItemCertify.Rows.Count > 0 Then driItemCertify = CType(dtItemCertify.Rows(0), clsDriItemCertify)
                    End Using 'dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' The abort passthrough matches the other methods.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
        Return (driItemCertify)
        '
    End Function

    '
    ' METHOD:	GetDataRowLike
    '
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDriItemCertify
        '
        Dim driItemCertify As clsDriItemCertify = Nothing
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' This is the LIKE version of the parameterised GetDataRow, with the same operator
            ' choice as GetRecordLike.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Example: @ItemCertifySerial = "X%" together with a Guid @ContactID yields WHERE
                ' [ItemCertifySerial] LIKE @ItemCertifySerial AND [ContactID] = @ContactID.
                If TypeOf spParam.Value Is String Then
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddRange(aspParams)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    Using dtItemCertify As New clsDtiItemCertify()
                        daItemCertify.Fill(dtItemCertify)
                        ' Only the first match is returned, or Nothing when nothing matches. A
                        ' broad pattern such as "%" can match many rows, but only one is handed
                        ' back.
                        If dtItemCertify.Rows.Count > 0 Then driItemCertify = CType(dtItemCertify.Rows(0), clsDriItemCertify)
                    End Using 'dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
        Return (driItemCertify)
        '
    End Function
    ''' <summary>
    ''' Looks up one row by key on the caller's connection. At most one row is expected for an
    ''' ItemCertifyID, and Nothing is returned when it is not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal guidItemCertifyID As Guid) As clsDriItemCertify
        '
        Dim driItemCertify As clsDriItemCertify = Nothing
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify] WHERE [ItemCertifyID] = @ItemCertifyID"
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddWithValue("@ItemCertifyID", guidItemCertifyID)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' The fill follows the same rules as the other GetDataRow methods: the
                    ' caller's connection state is respected, and the typed table receives the
                    ' result.
                    Using dtItemCertify As New clsDtiItemCertify()
                        daItemCertify.Fill(dtItemCertify)
                        ' If the key were not unique, the first row returned would be kept.
                        If dtItemCertify.Rows.Count > 0 Then driItemCertify = CType(dtItemCertify.Rows(0), clsDriItemCertify)
                    End Using 'dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataRow: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
        Return (driItemCertify)
        '
    End Function
    '
    '
    '
    ' METHOD:	GetDataTable
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDtiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' The filled table is returned to the caller, who then owns it. Unlike in
                    ' GetDataRow, it is not placed in a Using block here.
                    Dim dtItemCertify As New clsDtiItemCertify()
                    ' Every row is loaded, with no filter or ordering. An empty table yields an
                    ' empty clsDtiItemCertify, not Nothing.
                    daItemCertify.Fill(dtItemCertify)
                    GetDataTable = dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
    End Function
    '
    '
    '
    ' METHOD:	GetDataTableSort
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDtiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify] ORDER BY " & strOrderBy
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' strOrderBy was appended verbatim after ORDER BY, so it must be a complete
                    ' sort list using the selected column names, for example [ItemNo],
                    ' [ItemCertifyDate] DESC. An empty string leaves ORDER BY without a column,
                    ' and the resulting server error is wrapped below.
                    Dim dtItemCertify As New clsDtiItemCertify()
                    daItemCertify.Fill(dtItemCertify)
                    GetDataTableSort = dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' The abort passthrough matches the other methods.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
    End Function
    '
    '
    ' METHOD:	GetDataTable
    '
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' The same filter construction as in the other parameterised methods, returning the
            ' whole matching set on the caller's connection.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The equality clause takes its column from the parameter name. For example,
                ' @ContactID becomes [ContactID] = @ContactID.
                liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddRange(aspParams)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' With no parameters this returns all rows, as the unfiltered GetDataTable
                    ' does.
                    Dim dtItemCertify As New clsDtiItemCertify()
                    daItemCertify.Fill(dtItemCertify)
                    GetDataTable = dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
    End Function
    '
    ' METHOD:	GetDataTableSort
    '
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' The filter is built the same way, and the ordering is appended after it.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            ' ORDER BY must follow the WHERE text, so it is appended after the join. With no
            ' parameters the query becomes a sorted read of the whole table.
            strSQL &= " ORDER BY " & strOrderBy
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddRange(aspParams)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' The parameters in aspParams are bound to this command by the AddRange above.
                    Dim dtItemCertify As New clsDtiItemCertify()
                    daItemCertify.Fill(dtItemCertify)
                    GetDataTableSort = dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw
        Catch eEx As Exception
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
    End Function
    '
    ' METHOD:	GetDataTableLike
    '
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDtiItemCertify
        '
        Try
            '
            ' Build the SQL SELECT statement.
            '
            Dim liWhere As New List(Of String)
            ' This table-returning LIKE search combines the operator choice of GetRecordLike with
            ' the caller-connection behaviour of GetDataTable.
            Dim strSQL As String = _
                "SELECT [ItemCertifyID], [ItemCertifyDate], [ItemCertifyNote], [ContactID], [ItemNo], [ItemCertifySerial], " & _
                "[ItemCertifyStatus] " & _
                "FROM [iItemCertify]"
            '
            For Each spParam As SqlParameter In aspParams
                If Not (spParam.ParameterName.StartsWith("@")) Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The test is on the runtime type of Value, not on the declared SqlDbType. A
                ' string held in a parameter typed as something else still gets LIKE.
                If TypeOf spParam.Value Is String Then
                    ' Wildcards come only from the caller's value. Without % or _, the clause
                    ' behaves like an exact match.
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values keep exact equality.
                    liWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            '
            If liWhere.Count > 0 Then strSQL &= " WHERE " & Join(liWhere.ToArray, " AND ")
            '
            Using scSelect As New SqlCommand(strSQL, scConnection)
                '
                ' Add parameters.
                '
                scSelect.Parameters.AddRange(aspParams)
                '
                Using daItemCertify As New SqlDataAdapter(scSelect)
                    ' Every matching row is returned, in server order, since this method has no
                    ' ORDER BY.
                    Dim dtItemCertify As New clsDtiItemCertify()
                    daItemCertify.Fill(dtItemCertify)
                    GetDataTableLike = dtItemCertify
                End Using 'daItemCertify
            End Using 'scSelect
            '
        Catch eEx As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw
        Catch eEx As Exception
            ' Other failures are wrapped with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbiItemCertify.GetDataTable: Error retrieving data from table ""iItemCertify"": " & eEx.Message, eEx)
        End Try
        '
    End Function
#End Region
    '
End Class
