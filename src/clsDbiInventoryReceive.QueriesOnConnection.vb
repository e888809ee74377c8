' Runs read-only SELECT queries against the iInventoryReceive table over a SqlConnection that the
' caller supplies. Results come back either in the typed table clsDtiInventoryReceive or in the
' typed set clsDsiInventoryReceive. Every method selects the same nine columns and applies one of
' three kinds of filter: none, a single InventoryReceiveID, or a WHERE clause built from the names
' of caller-supplied SqlParameter objects. The "Like" variants use LIKE for string values, and the
' "Sort" variants pass the caller's sort text through GetOrderByClause, which accepts only known
' column names and ASC/DESC before anything reaches the SQL. Every failure except a thread abort
' is rethrown as an ApplicationException that wraps the original.
Partial Friend NotInheritable Class clsDbiInventoryReceive
#Region "SELECT - Return a DataTable"
    ''' <summary>
    ''' Filters by every supplied parameter, with LIKE for string values and equality for the rest,
    ''' and sorts by strOrderBy. The rows go into a new clsDtiInventoryReceive. Each parameter's
    ''' name, minus its '@', must be a column name, because it is written into the SQL as the column
    ''' to compare.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams As SqlClient.SqlParameter()) As clsDtiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            ' This column list is repeated word for word in every method of the class, so adding
            ' or renaming a column means editing each copy and the astrColumns list in
            ' GetOrderByClause.
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                ' The leading '@' is required because the same name serves both as the placeholder
                ' in the SQL text and, after trimming, as the column name. This exception is
                ' raised inside the outer Try, so the caller receives it wrapped in the generic
                ' "Error retrieving data" ApplicationException.
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                ' The choice is made on the runtime type of Value. A string gets LIKE, so the
                ' caller controls matching with wildcards: "%bolt%" finds the text anywhere in the
                ' column, while a string with no wildcard characters behaves much like equality.
                If TypeOf (spCurrent.Value) Is String Then
                    ' For a parameter named "@InventoryReceiveSupplier", Trim strips '@' from both
                    ' ends and gives "[InventoryReceiveSupplier] LIKE @InventoryReceiveSupplier".
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] LIKE " & spCurrent.ParameterName)
                Else
                    ' Numbers, dates and other non-string values are compared with "=". A DBNull
                    ' value also lands here, and under the default ANSI_NULLS setting "= NULL"
                    ' matches no row.
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
                End If
            Next
            ' With no parameters, no WHERE clause is added and every row is returned. Two or more
            ' parameters are combined with AND, so a row must satisfy all of them; for example, ID
            ' and PO number give "[InventoryReceiveID] = @InventoryReceiveID AND
            ' [InventoryReceivePONumber] LIKE @InventoryReceivePONumber".
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' ORDER BY comes after the WHERE clause, as SQL requires. GetOrderByClause throws when
            ' strOrderBy is empty or names an unknown column, and that error is wrapped like any
            ' other failure.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            ' The command runs on the caller's connection and is given no transaction here, so
            ' nothing in this method enlists it in one.
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                ' The same parameter objects that produced the WHERE text are attached here, so
                ' every placeholder written above has a matching value.
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataTableLikeSort = New clsDtiInventoryReceive
                    ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
                    ' afterwards; if the caller already opened it, it stays open. The result is
                    ' assigned to the function name before Fill runs, so the return value is this
                    ' table when Fill succeeds.
                    sdaAdapter.Fill(GetDataTableLikeSort)
                Finally
                    ' The adapter is disposed before the command, and both are disposed even when
                    ' Fill throws. The connection is not disposed here; it belongs to the caller.
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so the runtime's abort
            ' handling still sees its own exception type.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException and its message is appended. The
            ' prefix names GetDataTable for all three DataTable methods, so the inner exception
            ' and the stack trace are what identify the method that failed.
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Loads the rows whose InventoryReceiveID equals the given value into a new
    ''' clsDtiInventoryReceive. If no row matches, the table comes back empty rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryReceiveID As Long) As clsDtiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                ' AddWithValue infers the SQL type from the .NET value, so a Long is sent as
                ' bigint.
                scmSQL.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataTable = New clsDtiInventoryReceive
                    ' Fill appends the matching rows to the new table; when nothing matches, the
                    ' table is returned with zero rows.
                    sdaAdapter.Fill(GetDataTable)
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Same ID filter as GetDataTable, plus an ORDER BY built from strOrderBy. Sorting is only
    ''' visible when more than one row has the same InventoryReceiveID.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryReceiveID As Long) As clsDtiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            ' Because GetOrderByClause runs while this string is being built, an invalid sort
            ' order throws before any command is created or the connection is touched.
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataTableSort = New clsDtiInventoryReceive
                    sdaAdapter.Fill(GetDataTableSort)
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Wrapped with the same GetDataTable prefix as its siblings, including the case where
            ' the sort text was rejected.
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataTable: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
#End Region
#Region "SELECT - Return a DataSet"
    ''' <summary>
    ''' Returns every row of iInventoryReceive, unfiltered and in whatever order the server
    ''' produces, inside a new clsDsiInventoryReceive.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSet = New clsDsiInventoryReceive
                    ' The rows go into the DataTable named "iInventoryReceive" in the set. Fill
                    ' creates a table with that name if the set has none, so the name here must
                    ' stay in step with the typed set for the rows to land in its typed table.
                    sdaAdapter.Fill(GetDataSet, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' All the DataSet-returning methods share this GetDataSet prefix, so the inner
            ' exception is what tells them apart.
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns all rows sorted by strOrderBy. With no WHERE clause, the ORDER BY follows the FROM
    ''' clause directly.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            ' An empty or Nothing strOrderBy is rejected by GetOrderByClause rather than falling
            ' back to an unsorted query; GetDataSet is the unsorted form.
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSetSort = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Like GetDataSetLike but with exact equality for every parameter, strings included. With no
    ''' parameters it behaves like the parameterless GetDataSet.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                ' Unlike the Like variants, a string value here is compared with "=", so wildcard
                ' characters in it are matched literally as text.
                lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
            Next
            ' Conditions are joined with AND; each parameter narrows the result further.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                ' A parameter name whose trimmed form is not a column of iInventoryReceive is not
                ' checked here; the server rejects the statement when Fill runs, and that error is
                ' wrapped below.
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSet = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSet, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Equality filter from the parameters plus sorting; strOrderBy comes first so that the
    ''' remaining arguments can form the ParamArray.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
            Next
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' The sort clause is appended after the optional WHERE, so a call with no parameters
            ' produces "FROM [iInventoryReceive] ORDER BY ...".
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSetSort = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Filters with LIKE for string values and "=" for all others, without sorting, and returns the
    ''' rows in a new clsDsiInventoryReceive.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                ' A numeric ID passed as a String would take the LIKE branch here, so the type of
                ' Value, not the column, decides the operator.
                If TypeOf (spCurrent.Value) Is String Then
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
                End If
            Next
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSetLike = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSetLike, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Combines the LIKE/equality filtering of GetDataSetLike with the validated sort order,
    ''' returning a clsDsiInventoryReceive.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)

                If TypeOf (spCurrent.Value) Is String Then
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] LIKE " & spCurrent.ParameterName)
                Else
                    lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
                End If
            Next
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            ' Sorting is applied after filtering; an invalid sort term raises an error before the
            ' command is built, even when the parameters are valid.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSetLikeSort = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSetLikeSort, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' DataSet counterpart of GetDataTable(connection, ID). The rows land in the set's
    ''' "iInventoryReceive" table, which is empty if nothing matches.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            ' The ID travels only as the @InventoryReceiveID parameter, so the SQL text is the
            ' same for every ID.
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSet = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSet, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' ID filter plus validated ORDER BY, returning the rows in a clsDsiInventoryReceive.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            ' The sort clause is validated and appended in the same statement that builds the
            ' query text, so a bad sort order stops the method before any database access.
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID ORDER BY " & GetOrderByClause(strOrderBy)
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetDataSetSort = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetDataSet: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
#End Region
#Region "SELECT A Single Table Record - Return a dataset"
    ''' <summary>
    ''' Fetches the rows for one InventoryReceiveID into a new clsDsiInventoryReceive, using the
    ''' same query as GetDataSet(connection, ID). Nothing here checks that exactly one row came
    ''' back; zero matches gives an empty table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal lngInventoryReceiveID As Long) As clsDsiInventoryReceive
#Region "Variables"
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive] WHERE [InventoryReceiveID] = @InventoryReceiveID"
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddWithValue("@InventoryReceiveID", lngInventoryReceiveID)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetRecord = New clsDsiInventoryReceive
                    ' As in the other set-returning methods, the rows go into the
                    ' "iInventoryReceive" table of the set.
                    sdaAdapter.Fill(GetRecord, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
    ''' <summary>
    ''' Equality filter built from the parameters, with the same rules as GetDataSet(connection,
    ''' params). The result may hold zero, one or many rows.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryReceive
#Region "Variables"
        Dim lstrWhere As New List(Of String)
        Dim spCurrent As SqlClient.SqlParameter
        Dim strSQL As String
        Dim scmSQL As SqlClient.SqlCommand
        Dim sdaAdapter As SqlClient.SqlDataAdapter
#End Region
        Try
#Region "Build SQL SELECT Statement"
            strSQL = "SELECT [InventoryReceiveID], [InventoryReceiveDate], [InventoryReceiveUserName], [InventoryItemTrackingID], [InventoryReceiveQuantity], [InventoryReceivePONumber], [InventoryReceiveSupplier], [InventoryReceiveCustomer], [InventoryReceiveNote] FROM [iInventoryReceive]"
            For Each spCurrent In aspParams
                If spCurrent.ParameterName.StartsWith("@") = False Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                lstrWhere.Add("[" & spCurrent.ParameterName.Trim("@") & "] = " & spCurrent.ParameterName)
            Next
            ' With no parameters this "record" call returns every row in the table, so callers
            ' wanting a single row must pass filters that identify it.
            If lstrWhere.Count > 0 Then strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
#End Region
#Region "Execute"
            scmSQL = New SqlClient.SqlCommand(strSQL, scConnection)
            Try
                scmSQL.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlClient.SqlDataAdapter(scmSQL)
                Try
                    GetRecord = New clsDsiInventoryReceive
                    sdaAdapter.Fill(GetRecord, "iInventoryReceive")
                Finally
                    If (sdaAdapter Is Nothing) = False Then sdaAdapter.Dispose()
                End Try
            Finally
                If (scmSQL Is Nothing) = False Then scmSQL.Dispose()
            End Try
#End Region
        Catch e As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The prefix names GetRecord, which separates its failures from the GetDataSet
            ' messages.
            Throw New ApplicationException("clsDbiInventoryReceive.GetRecord: Error retrieving data from table ""iInventoryReceive"": " & ex.Message, ex)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Turns caller-supplied sort text into an ORDER BY list that contains only canonical,
    ''' bracketed column names and an optional upper-case direction. Any unrecognised piece raises
    ''' an ApplicationException, so the caller's text is never copied into the SQL as it stands.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' These are the only sort columns accepted, and they mirror the SELECT lists above. A
        ' column added to the queries but not here cannot be sorted on.
        Dim astrColumns As String() = {"InventoryReceiveID", "InventoryReceiveDate", "InventoryReceiveUserName", "InventoryItemTrackingID", "InventoryReceiveQuantity", "InventoryReceivePONumber", "InventoryReceiveSupplier", "InventoryReceiveCustomer", "InventoryReceiveNote"}
        Dim lstrTerms As New List(Of String)
        Dim astrParts As String()
        Dim strColumn As String
        Dim strMatch As String
        ' Nothing and "" are both rejected. A whitespace-only string passes this check but fails
        ' the token count below.
        If String.IsNullOrEmpty(strOrderBy) Then Throw New ApplicationException("Sort order missing.")
        ' Each comma-separated term is handled on its own. A trailing or doubled comma, as in
        ' "InventoryReceiveDate,", yields an empty term that is rejected as an invalid sort order.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate tokens, and empty entries are dropped, so
            ' "InventoryReceiveDate   desc" gives two tokens.
            astrParts = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column name optionally followed by a direction.
            ' "InventoryReceiveDate DESC NULLS" has three tokens and is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            strColumn = astrParts(0)
            ' One pair of enclosing brackets is removed, so "[InventoryReceiveNote]" and
            ' "InventoryReceiveNote" are treated alike. "[]" is too short to strip and then fails
            ' to match any column.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            strMatch = Nothing
            For Each strKnown As String In astrColumns
                ' Matching ignores case, and the entry from the list is kept instead of the
                ' caller's spelling; "inventoryreceivedate" becomes "InventoryReceiveDate".
                If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then strMatch = strKnown
            Next
            ' The whole sort text is quoted in the message, not just the bad term, so the caller
            ' sees the full input that failed.
            If strMatch Is Nothing Then Throw New ApplicationException("Invalid sort column: " & strOrderBy)
            ' The canonical name is bracketed here, so the emitted column always carries exactly
            ' one pair of brackets whatever the input had.
            strMatch = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Only ASC and DESC, in any case, are accepted, and they are emitted in upper
                ' case; "desc" becomes "DESC". Any other second token is an error.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strMatch &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & strOrderBy)
                End If
            End If
            lstrTerms.Add(strMatch)
        Next
        ' Terms are rejoined in their original order with ", ". For example, "inventoryreceivedate
        ' desc, [InventoryReceiveID]" returns "[InventoryReceiveDate] DESC, [InventoryReceiveID]".
        Return Join(lstrTerms.ToArray, ", ")
    End Function
End Class
