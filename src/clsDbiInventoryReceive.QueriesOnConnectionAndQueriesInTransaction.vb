' Runs read-only SELECTs against the iInventoryReceive table and returns the rows as the typed
' dataset, datatable or datarow classes. Every query starts from the same fixed nine-column list.
' The parameter overloads turn each SqlParameter name into a WHERE term on the column of that
' name, joined with AND; the "Like" variants use LIKE for String values, and the "Sort" variants
' append an ORDER BY that BuildOrderBy checks and rebuilds. All members are Shared and keep no
' state between calls, and the caller owns the connection and any transaction passed in. Database
' errors come back wrapped in an ApplicationException that carries the caught exception as
' InnerException, while a thread abort is rethrown unchanged.
Partial Friend NotInheritable Class clsDbiInventoryReceive

#Region "SELECTs"

    ' Select returns a strongly typed dataset like the one passed in
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive

        ' Left unassigned here. It is only read at the return, which is reached only after the
        ' fill succeeded, because every failure path throws.
        Dim dsData As clsDsiInventoryReceive

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        ' The column list is fixed, so the dataset's table always receives the same nine columns
        ' whatever filters are added below.
        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        ' Each parameter name doubles as the column name: "@InventoryReceiveSupplier" names the
        ' column [InventoryReceiveSupplier] and is also the placeholder its value binds to. With
        ' no parameters the loop adds nothing, and every row is returned.
        For Each spParam In aspParams
            ' This check runs before any SQL is built, so one badly named parameter stops the
            ' whole call before the database is touched.
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' We add support for a LIKE filter when the parameter value is a String
            If TypeOf (spParam.Value) Is String Then
                ' Trim removes '@' from both ends of the name. For example,
                ' @InventoryReceiveSupplier = "Steel%" gives [InventoryReceiveSupplier] LIKE
                ' @InventoryReceiveSupplier. The caller supplies any % or _ wildcards inside the
                ' value, and a string without wildcards behaves like an equality match.
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
            Else
                ' Non-string values get an equality test. Under SQL Server's usual ANSI_NULLS
                ' setting, a DBNull value compared this way matches no rows.
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            End If
        Next

        ' Terms are ANDed in parameter order. With @InventoryReceiveSupplier = "Steel%" and
        ' @InventoryReceiveQuantity = 5, the tail is WHERE [InventoryReceiveSupplier] LIKE
        ' @InventoryReceiveSupplier AND [InventoryReceiveQuantity] = @InventoryReceiveQuantity.
        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")

        ' Catch blocks are matched from top to bottom. The ThreadAbortException clause has to stay
        ' above the general Exception clause, or aborts would be wrapped like database errors.
        Try
            ' No transaction is given, so this overload cannot run on a connection with a pending
            ' local transaction; SqlClient refuses to execute a command that lacks it.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection)

                ' The same parameter objects that the WHERE text names are bound here, so the
                ' placeholders in the text and the names in the collection always agree.
                cmdSelect.Parameters.AddRange(aspParams)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    '  Fill the dataset with the data in the specified table
                    dsData = New clsDsiInventoryReceive
                    ' Filling by the name "iInventoryReceive" sends the rows into the dataset
                    ' table of that name instead of a default "Table".
                    adData.Fill(dsData, "iInventoryReceive")
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            ' The caught exception's message is appended and the exception itself is kept as
            ' InnerException, so the database's reason survives the wrap.
            Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dsData

    End Function


    ''' <summary>
    ''' Reads the whole table with no filter and returns only its first row, or Nothing when the
    ''' table is empty. There is no ORDER BY, so the server decides which row comes first.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) _
        As clsDriInventoryReceive

        Dim driData As clsDriInventoryReceive = Nothing

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        Try
            ' The transaction is attached to the command and must belong to scConnection. Nothing
            ' is accepted when the connection has no pending transaction.
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The table is a Using resource and is disposed on exit; only the row
                    ' reference taken from it leaves the method.
                    Using dtData As New clsDtiInventoryReceive
                        ' Fill the datatable with the data in the specified table
                        adData.Fill(dtData)
                        ' DirectCast expects the table's rows to be clsDriInventoryReceive
                        ' instances and throws InvalidCastException otherwise, which the general
                        ' catch then wraps. Any rows after the first are read and then dropped.
                        If dtData.Rows.Count > 0 Then _
                            driData = DirectCast(dtData.Rows(0), clsDbiInventoryReceive.clsDriInventoryReceive)
                    End Using
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return driData

    End Function


    ''' <summary>
    ''' Performs the same first-row lookup as the unfiltered overload, but every parameter becomes
    ''' an equality term, even a String value. There is no wildcard matching here, so % and _ in a
    ''' value are compared literally.
    ''' </summary>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriInventoryReceive

        Dim driData As clsDriInventoryReceive = Nothing

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then _
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            ' For example, @InventoryItemTrackingID = 42 gives [InventoryItemTrackingID] =
            ' @InventoryItemTrackingID.
            alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
        Next

        ' An empty ParamArray leaves out the WHERE, and this overload then acts like the
        ' unfiltered one, returning the table's first row.
        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters must be in the collection before Fill runs the command, since the
                ' text already names each of them.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtiInventoryReceive
                        ' Fill the datatable with the data in the specified table
                        adData.Fill(dtData)
                        ' When several rows match, only the first one the server returns is kept;
                        ' no ORDER BY decides which.
                        If dtData.Rows.Count > 0 Then _
                            driData = DirectCast(dtData.Rows(0), clsDbiInventoryReceive.clsDriInventoryReceive)
                    End Using
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return driData

    End Function


    ''' <summary>
    ''' Combines the first-row result of GetDataRow with the "String means LIKE" filtering of
    ''' GetRecordLike, and runs inside the given transaction.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDriInventoryReceive

        Dim driData As clsDriInventoryReceive = Nothing

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then _
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            ' We add support for a LIKE filter when the parameter value is a String
            If TypeOf (spParam.Value) Is String Then
                ' For example, @InventoryReceivePONumber = "PO-1%" matches any PO number starting
                ' with "PO-1", and only the first such row is returned.
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
            Else
                ' For example, a numeric @InventoryReceiveQuantity = 5 gives
                ' [InventoryReceiveQuantity] = @InventoryReceiveQuantity, even in this LIKE
                ' variant.
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            End If
        Next

        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtiInventoryReceive
                        ' Fill the datatable with the data in the specified table
                        adData.Fill(dtData)
                        ' Nothing is returned when no row matches the pattern.
                        If dtData.Rows.Count > 0 Then _
                            driData = DirectCast(dtData.Rows(0), clsDbiInventoryReceive.clsDriInventoryReceive)
                    End Using
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return driData

    End Function


    ' Select returns a strongly typed datarow
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal lngInventoryReceiveID As Long) As _
        clsDriInventoryReceive

        ' Looks up one receive record by InventoryReceiveID. This is the only overload with a
        ' fixed WHERE clause, and it returns Nothing when no row has that ID.
        Dim driData As clsDriInventoryReceive = Nothing

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' AddWithValue infers the SQL type from the Long argument, so the value is sent as
                ' bigint.
                cmdSelect.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtiInventoryReceive
                        ' Fill the datatable with the data in the specified table
                        adData.Fill(dtData)
                        ' Only row 0 is taken; if the ID matched more than one row, the others
                        ' would be ignored.
                        If dtData.Rows.Count > 0 Then _
                            driData = DirectCast(dtData.Rows(0), clsDbiInventoryReceive.clsDriInventoryReceive)
                    End Using
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataRow: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return driData

    End Function


    ''' <summary>
    ''' Returns every row of the table, inside the given transaction, in whatever order the server
    ''' produces. An empty table comes back as an empty datatable, not Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) As _
        clsDtiInventoryReceive
        Dim dtData As clsDtiInventoryReceive

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    ' The table is created inside the Using blocks but is not itself disposed,
                    ' because it is the return value and the caller keeps it.
                    dtData = New clsDtiInventoryReceive
                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function

    ' Select returns a strongly typed datatable
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction) _
        As clsDtiInventoryReceive

        ' Performs the same full-table read as GetDataTable, but ordered. strOrderBy is checked
        ' and rebuilt by BuildOrderBy before it reaches the SQL text.
        Dim dtData As clsDtiInventoryReceive

        ' BuildOrderBy runs while this string is built, outside the Try, so an empty string, an
        ' unknown column or a bad direction throws its ApplicationException to the caller
        ' unwrapped, before any query runs.
        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] ORDER BY " & BuildOrderBy(strOrderBy)

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtData = New clsDtiInventoryReceive
                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function


    ' Select returns a strongly typed datatable
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiInventoryReceive

        ' Returns all rows matching every parameter by equality. Unlike the Like variants, a
        ' String value is compared with =, so % and _ in it are matched literally.
        Dim dtData As clsDtiInventoryReceive

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' For example, @InventoryReceiveUserName = "jsmith" gives [InventoryReceiveUserName] =
            ' @InventoryReceiveUserName.
            alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
        Next

        ' With no parameters there is no WHERE, and the full table is returned.
        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                cmdSelect.Parameters.AddRange(aspParams)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtData = New clsDtiInventoryReceive

                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function


    ' Select returns a strongly typed datatable
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiInventoryReceive

        ' Filters by equality like the filtered GetDataTable, then orders the result through
        ' BuildOrderBy.
        Dim dtData As clsDtiInventoryReceive

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
        Next

        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")
        ' ORDER BY must follow the WHERE clause. For example, @InventoryItemTrackingID = 42 with
        ' "InventoryReceiveDate desc" gives WHERE [InventoryItemTrackingID] =
        ' @InventoryItemTrackingID ORDER BY [InventoryReceiveDate] DESC. This runs outside the
        ' Try, so a bad sort string throws unwrapped.
        strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                cmdSelect.Parameters.AddRange(aspParams)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtData = New clsDtiInventoryReceive

                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function


    ' Select returns a strongly typed datatable
    Friend Shared Function GetDataTableLike( _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiInventoryReceive

        ' Returns all rows that match the filters, with String values matched by LIKE and other
        ' values by equality, as in GetRecordLike, but as a datatable read inside the transaction.
        Dim dtData As clsDtiInventoryReceive

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' We add support for a LIKE filter when the parameter value is a String
            If TypeOf (spParam.Value) Is String Then
                ' For example, @InventoryReceiveNote = "%damaged%" returns every receipt whose
                ' note contains "damaged" anywhere.
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
            Else
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            End If
        Next

        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                cmdSelect.Parameters.AddRange(aspParams)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtData = New clsDtiInventoryReceive

                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function


    ' Select returns a strongly typed datatable
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlClient.SqlConnection, _
        ByVal stTransaction As SqlClient.SqlTransaction, _
        ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
        As clsDtiInventoryReceive

        ' Combines LIKE filtering for String values with a checked ORDER BY, making it the most
        ' general of the table readers.
        Dim dtData As clsDtiInventoryReceive

        Dim alstFilters As New List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Dim strSQL As String = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"

        For Each spParam In aspParams
            If Not spParam.ParameterName.StartsWith("@") Then
                Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
            End If
            ' We add support for a LIKE filter when the parameter value is a String
            If TypeOf (spParam.Value) Is String Then
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] LIKE " & spParam.ParameterName)
            Else
                alstFilters.Add("[" & spParam.ParameterName.Trim("@") & "] = " & spParam.ParameterName)
            End If
        Next

        If alstFilters.Count > 0 Then _
            strSQL &= " WHERE " & Join(alstFilters.ToArray, " AND ")
        ' The ORDER BY follows any WHERE clause and is built outside the Try, so BuildOrderBy's
        ' exception reaches the caller unwrapped and no query runs.
        strSQL &= " ORDER BY " & BuildOrderBy(strOrderBy)

        Try
            Using cmdSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                cmdSelect.Parameters.AddRange(aspParams)

                Using adData As New SqlClient.SqlDataAdapter(cmdSelect)
                    dtData = New clsDtiInventoryReceive

                    ' Fill the datatable with the data in the specified table
                    adData.Fill(dtData)
                End Using
            End Using
        Catch oThreadEx As System.Threading.ThreadAbortException
            'avoid having the '<table> error to log when this happens.
            Throw
        Catch oEx As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & oEx.Message, oEx)
        End Try

        Return dtData

    End Function


    ' Builds an ORDER BY list from the table's own columns with an optional ASC or DESC
    Private Shared Function BuildOrderBy(ByVal strOrderBy As String) As String
        ' Accepts a comma-separated list of terms. Each term is a column from this fixed list,
        ' optionally prefixed by the table name and/or wrapped in brackets, and optionally
        ' followed by ASC or DESC. Only names found in this list reach the SQL, and they are
        ' written in the list's own spelling.
        Dim astrColumns() As String = {"InventoryReceiveID", "InventoryReceiveDate", "InventoryReceiveUserName", "InventoryItemTrackingID", "InventoryReceiveQuantity", "InventoryReceivePONumber", "InventoryReceiveSupplier", "InventoryReceiveCustomer", "InventoryReceiveNote"}
        Dim alstTerms As New List(Of String)

        ' Nothing is treated like an empty string, which then fails the term check below, so at
        ' least one sort column is always required.
        If strOrderBy Is Nothing Then strOrderBy = String.Empty

        ' Splitting on commas gives one term per column. A trailing or doubled comma yields an
        ' empty term, which throws.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Any run of spaces, tabs or line breaks separates the column from the direction.
            ' "InventoryReceiveDate   desc" yields two parts, while "InventoryReceiveDate desc
            ' nulls" yields three and is rejected.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid ORDER BY expression: " & strOrderBy)

            Dim strColumn As String = astrParts(0)
            ' At most one table prefix is removed, because Exit For stops at the first match.
            ' "iInventoryReceive.iInventoryReceive.InventoryReceiveID" therefore keeps one prefix
            ' and fails the column lookup.
            For Each strPrefix As String In New String() {"[iInventoryReceive].", "iInventoryReceive."}
                If strColumn.StartsWith(strPrefix, StringComparison.OrdinalIgnoreCase) Then
                    strColumn = strColumn.Substring(strPrefix.Length)
                    Exit For
                End If
            Next
            ' Brackets are only removed when both are present. "[InventoryReceiveDate" stays as it
            ' is and fails the lookup, and "[]" becomes an empty name that also fails.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then _
                strColumn = strColumn.Substring(1, strColumn.Length - 2)

            Dim strName As String = strColumn
            ' Matching ignores case, and strMatch takes the list's spelling, so
            ' "inventoryreceivedate" is written as [InventoryReceiveDate].
            Dim strMatch As String = Array.Find(astrColumns, Function(s As String) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then _
                Throw New ApplicationException("Invalid ORDER BY column: " & strOrderBy)

            Dim strSortTerm As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is upper-cased, so "desc" is written as DESC; any word other than
                ' ASC or DESC throws.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
                    Throw New ApplicationException("Invalid ORDER BY direction: " & strOrderBy)
                strSortTerm &= " " & strDirection
            End If
            ' Duplicate columns are not merged, and terms keep the order the caller gave.
            alstTerms.Add(strSortTerm)
        Next

        ' For example, "iInventoryReceive.[InventoryReceiveDate] desc, InventoryReceiveID" returns
        ' "[InventoryReceiveDate] DESC, [InventoryReceiveID]".
        Return Join(alstTerms.ToArray, ", ")
    End Function


#End Region

End Class
