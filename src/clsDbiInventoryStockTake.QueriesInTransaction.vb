' Reads rows from the iInventoryStockTake table through the caller's connection and transaction,
' and returns a single typed row, a typed table or a typed data set. Every query selects the same
' seven columns. Filters come either from a stock take ID or from a list of SqlParameters: each
' parameter's name, without its '@', becomes a column name, and the conditions are joined with
' AND. The Like variants compare string values with LIKE, and the Sort variants append the
' caller's ORDER BY only after IsSafeOrderBy accepts it. Any failure except a thread abort is
' rethrown as an ApplicationException that keeps the original error as InnerException.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbiInventoryStockTake


#Region "Data Access"

#Region "Get Data Row"

    ''' <summary>
    ''' Gets a data row for use.  Returns Nothing if row not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryStockTake

        ' Stays Nothing unless the query returns at least one row, which is how "not found"
        ' reaches the caller.
        Dim driRow As clsDriInventoryStockTake = Nothing

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            ' Each parameter name doubles as the column name to filter on. For example,
            ' @InventoryStockTakeUserName yields "[InventoryStockTakeUserName] =
            ' @InventoryStockTakeUserName". Passing @InventoryStockTakeInventoryID and
            ' @InventoryStockTakePreviousQty as well produces three conditions joined by " AND ".
            For Each spParam As SqlParameter In aspParams
                ' A name without '@' would not match a placeholder in the SQL text, so it is
                ' rejected before any SQL is built. The catch below wraps this exception again.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Trim("@"c) removes '@' from both ends of the name, leaving the bare column name
                ' inside the square brackets.
                strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With an empty ParamArray no WHERE clause is added, so the query reads the whole
            ' table and only its first row is returned.
            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            ' The transaction is passed to the command because SqlClient refuses to run a command
            ' on a connection that has a pending local transaction unless the command is enlisted
            ' in it. If the connection is closed, Fill opens it and closes it again afterwards.
            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The same parameter objects that named the columns now supply the values.
                ' SqlClient lets a SqlParameter belong to only one parameter collection, so
                ' callers need to pass new parameter objects for each call.
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    Using dtRequest As New clsDtiInventoryStockTake
                        daRequest.Fill(dtRequest)
                        ' When several rows match, only the first row in the order the server
                        ' returns is kept. The DirectCast depends on clsDtiInventoryStockTake
                        ' producing clsDriInventoryStockTake rows; if it does not, the
                        ' InvalidCastException is wrapped by the catch below.
                        If dtRequest.Rows.Count > 0 Then driRow = DirectCast(dtRequest.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it does not get wrapped like an ordinary
            ' data error.
            Throw
        Catch ex As Exception
            ' Validation errors, SQL errors and cast errors all arrive here. The original
            ' exception is kept as InnerException and its message is appended to the new one.
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return driRow

    End Function


    ''' <summary>
    ''' Gets a data row for use.  Returns Nothing if row not found.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDriInventoryStockTake

        ' Works like GetDataRow with parameters, except that string values are matched with LIKE,
        ' so the caller controls wildcards inside the value.
        Dim driRow As clsDriInventoryStockTake = Nothing

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The decision depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. For example, "Smith%" becomes a LIKE match, while a Long or Date
                ' value, or DBNull, falls through to "=".
                If TypeOf spParam.Value Is String Then
                    ' A string with no wildcard characters, such as "Smith", makes LIKE behave as
                    ' an exact match on that text.
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' If no parameters are passed, the query reads the whole table and the first row is
            ' returned, exactly as in GetDataRow.
            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    Using dtRequest As New clsDtiInventoryStockTake
                        daRequest.Fill(dtRequest)
                        ' Only the first matching row is returned, so a broad pattern such as "%"
                        ' returns an arbitrary row.
                        If dtRequest.Rows.Count > 0 Then driRow = DirectCast(dtRequest.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return driRow

    End Function


    ''' <summary>
    ''' Gets a data row for use.  Returns Nothing if row not found.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryStockTakeID As Long) As clsDriInventoryStockTake

        ' Looks up a row by key alone. The ID is always sent as a parameter, so no SQL text is
        ' built from caller data.
        Dim driRow As clsDriInventoryStockTake = Nothing

        Try
            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the .NET Long argument, which maps to
                ' bigint.
                cmdRequest.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    Using dtRequest As New clsDtiInventoryStockTake
                        daRequest.Fill(dtRequest)
                        ' Nothing is returned when no row has this ID. If several rows share the
                        ' ID, only the first is kept.
                        If dtRequest.Rows.Count > 0 Then driRow = DirectCast(dtRequest.Rows(0), clsDriInventoryStockTake)
                    End Using
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataRow: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return driRow

    End Function

#End Region


#Region "Get Data Table"

    ''' <summary>
    ''' Gets a data table containing all records in table
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventoryStockTake

        ' Assigned only inside the Try block. Any failure throws before the Return, so a partly
        ' filled table is never handed back.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    ' A new typed table is created for each call, so the caller owns it and must
                    ' dispose of it. The Using blocks here dispose only the command and the
                    ' adapter.
                    dtReturn = New clsDtiInventoryStockTake()
                    ' Fill loads every row of the table with no filter and no defined order.
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function

    ''' <summary>
    ''' Gets a data table containing all records in table
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDtiInventoryStockTake

        ' Same query as the unfiltered GetDataTable, with the caller's ORDER BY text appended.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            ' The sort text is concatenated into the SQL rather than passed as a parameter, so it
            ' must pass IsSafeOrderBy before any SQL is built. A rejected expression surfaces to
            ' the caller as a wrapped ApplicationException.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' strOrderBy is appended exactly as given, so it must be a valid ORDER BY list such as
            ' "[InventoryStockTakeDate] DESC".
            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] ORDER BY " & strOrderBy

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryStockTake

        ' Returns every matching row rather than only the first. An empty ParamArray returns the
        ' whole table, and no matches return an empty table rather than Nothing.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' A call with @InventoryStockTakeInventoryID = 5 becomes "... FROM
            ' [iInventoryStockTake] WHERE [InventoryStockTakeInventoryID] =
            ' @InventoryStockTakeInventoryID".
            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function

    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryStockTake

        ' Builds the same filtered query as GetDataTable with parameters, then appends the sort.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            ' The sort is checked only after the WHERE clause is built, so a bad parameter name is
            ' reported before a bad sort expression. Either error stops the method before the
            ' command runs.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            ' ORDER BY has to follow WHERE in the SQL, which is why it is appended last.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function

    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryStockTake

        ' Filtered table in which string values are matched with LIKE and all other values with
        ' "=". For example, @InventoryStockTakeUserName = "J%" together with
        ' @InventoryStockTakeInventoryID = 7 returns every row of inventory 7 whose user name
        ' starts with J.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The runtime type of Value picks the operator, so a numeric value passed as text
                ' is compared with LIKE instead of "=".
                If TypeOf spParam.Value Is String Then
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function

    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams As SqlParameter()) As clsDtiInventoryStockTake

        ' Combines the LIKE filtering of GetDataTableLike with the checked ORDER BY of the Sort
        ' variants.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strParams As New List(Of String)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If TypeOf spParam.Value Is String Then
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If strParams.Count > 0 Then strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")

            ' The check runs after the WHERE clause is built, in the same order as
            ' GetDataTableSort with parameters.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            strSQL &= " ORDER BY " & strOrderBy

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddRange(aspParams)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryStockTakeID As Long) As clsDtiInventoryStockTake

        ' Returns a table rather than a row for a single ID. The table is empty when the ID is
        ' absent and never Nothing.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] WHERE [InventoryStockTakeID] = @InventoryStockTakeID"

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The ID is bound as a parameter, so the only text that varies in this query is
                ' the parameter's value.
                cmdRequest.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function

    ''' <summary>
    ''' Gets a data table containing selected records
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction, ByVal lngInventoryStockTakeID As Long) As clsDtiInventoryStockTake

        ' The sort is applied only to rows with this ID, so it matters only if more than one row
        ' can share that ID.
        Dim dtReturn As clsDtiInventoryStockTake

        Try
            ' Checked before the SQL string is built. Unlike the parameter versions, this method
            ' has no parameter names that need validating first.
            If Not IsSafeOrderBy(strOrderBy) Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake] WHERE [InventoryStockTakeID] = @InventoryStockTakeID ORDER BY " & strOrderBy

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdRequest.Parameters.AddWithValue("@InventoryStockTakeID", lngInventoryStockTakeID)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dtReturn = New clsDtiInventoryStockTake()
                    daRequest.Fill(dtReturn)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataTable: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        Return dtReturn

    End Function


#End Region


#Region "Get Data Set"

    ''' <summary>
    ''' Gets a data set containing all records in table
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal stTransaction As SqlClient.SqlTransaction) As clsDsiInventoryStockTake

        ' Loads the whole table into a new typed data set owned by the caller. No filter or sort
        ' is applied.
        Dim dsReturn As clsDsiInventoryStockTake

        Try
            Dim strSQL As String = "SELECT [InventoryStockTakeID], [InventoryStockTakeDate], [InventoryStockTakeUserName], " & _
                "[InventoryStockTakeInventoryID], [InventoryStockTakePreviousQty], [InventoryStockTakeCurrentQty], [InventoryStockTakeDateStamp] " & _
                "FROM [iInventoryStockTake]"

            Using cmdRequest As New SqlCommand(strSQL, scConnection, stTransaction)
                Using daRequest As New SqlDataAdapter(cmdRequest)
                    dsReturn = New clsDsiInventoryStockTake()
                    ' The source table name makes Fill load the rows into the data set's table
                    ' called iInventoryStockTake. Fill creates that table if the data set does not
                    ' already have it.
                    daRequest.Fill(dsReturn, "iInventoryStockTake")
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryStockTake.GetDataSet: Error retrieving data from table ""iInventoryStockTake"": " & ex.Message, ex)
        End Try

        ' Reached only after a successful Fill. The data set holds a detached copy of the rows and
        ' remains usable after the command and adapter are disposed.
        Return dsReturn

    End Function

#End Region

#End Region

End Class
