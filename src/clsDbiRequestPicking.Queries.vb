Partial Friend NotInheritable Class clsDbiRequestPicking

#Region "Data Access"

    ''' <summary>
    ''' Returns a data table containing all records in the iRequestPicking table.
    ''' </summary>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        ' A fresh typed table is filled on each call. Under the adapter's default
                        ' schema handling, a selected column that the typed table lacks would be
                        ' added as an extra column rather than rejected.
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                ' The Using block closes and disposes the connection even when Open or Fill
                ' throws. This explicit Close only covers the normal path.
                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not wrapped in ApplicationException.
            ' The runtime would raise it again at the end of the catch in any case.
            Throw
        Catch ex As Exception
            ' Every other failure reaches the caller as ApplicationException with the original
            ' exception kept as InnerException. This includes a missing '@', an unknown column or
            ' a bad sort order.
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        ' Every failure path above throws, so this line only runs after Fill has assigned the
        ' table.
        Return dtiRequestPicking
    End Function

    ''' <summary>
    ''' Returns a data table containing all records in the iRequestPicking table, sorted by the specified sort order
    ''' </summary>
    ''' <param name="strOrderBy">The sort order</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] ORDER BY " & GetOrderBySql(strOrderBy)

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    '''  Returns a data table containing all records in the iRequestPicking table
    '''  as selected by the specified SqlParameter values
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter values to match against. Note that parameter name is assumed 
    ''' to imply field to match, and multiple parameters are treated as being part of the WHERE clause, and are ""AND"-ed"
    ''' together.</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            'sql statement
            Dim listWHEREclause As New List(Of String)
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            ' add filters
            For Each param As SqlClient.SqlParameter In aspParams
                ' The parameter name does two jobs. Without the '@' it names the column, and with
                ' it it is the placeholder in the SQL text. A name lacking the '@' could not act
                ' as a placeholder, so it is rejected before any SQL is built.
                If Not param.ParameterName.StartsWith("@") Then throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                ' "@JobID" yields "[JobID] = @JobID". The value travels only through the
                ' parameter, never in the SQL text. An unknown column name throws from
                ' GetColumnSql.
                listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " = " & param.ParameterName)
            Next

            ' if there are WHERE conditions, add them to the query
            If listWHEREclause.Count > 0 Then
                ' With two filters this reads "WHERE [JobID] = @JobID AND [TaskID] = @TaskID".
                ' With no parameters no WHERE is added and every row is returned.
                strSql &= " WHERE " & Join(listWHEREclause.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                ' The caller's own SqlParameter objects are added to this command as they are. A
                ' SqlParameter can belong to only one SqlParameterCollection, so objects already
                ' added to another command make this call fail.
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' add params
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    '''  Returns a data table containing all records in the iRequestPicking table
    '''  as selected by the specified SqlParameter values, sorted by the specified sort order
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter values to match against. Note that parameter name is assumed 
    ''' to imply field to match, and multiple parameters are treated as being part of the WHERE clause, and are ""AND"-ed"
    ''' together.</param>
    ''' <param name="strOrderBy">The specified sort order</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            'sql statement
            Dim listWHEREclause As New List(Of String)
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            ' add filters
            For Each param As SqlClient.SqlParameter In aspParams
                ' Same rule as in the unsorted version: the name without '@' selects the column
                ' and the name with '@' is the placeholder.
                If Not param.ParameterName.StartsWith("@") Then throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " = " & param.ParameterName)
            Next

            ' if there are WHERE conditions, add them to the query
            If listWHEREclause.Count > 0 Then
                strSql &= " WHERE " & Join(listWHEREclause.ToArray, " AND ")
            End If

            ' add order by clause
            strSql &= " ORDER BY " & GetOrderBySql(strOrderBy)

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                ' The caller's parameter objects are attached here, under the same one-collection
                ' rule as in GetDataTable.
                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' add params
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function


    ''' <summary>
    '''  Returns a data table containing all records in the iRequestPicking table
    '''  as selected by the specified SqlParameter values, using "LIKE" instead
    '''  of equals for any string parameter values
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter values to match against. Note that parameter name is assumed 
    ''' to imply field to match, and multiple parameters are treated as being part of the WHERE clause, and are ""AND"-ed"
    ''' together.</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            'sql statement
            Dim listWHEREclause As New List(Of String)
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            ' add filters
            For Each param As SqlClient.SqlParameter In aspParams
                ' The '@' check comes first, so a bad name fails even for a LIKE filter.
                If Not param.ParameterName.StartsWith("@") Then throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                ' Only string values switch to LIKE, so any wildcard such as '%' or '_' must be
                ' part of the value itself. "ABC%" matches values starting with ABC, and a string
                ' without wildcards behaves as an exact match. Non-string values, including
                ' Nothing and DBNull, fall through to "=".
                If TypeOf param.Value Is String Then
                    listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " LIKE " & param.ParameterName)
                Else
                    listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " = " & param.ParameterName)
                End If
            Next

            ' if there are WHERE conditions, add them to the query
            If listWHEREclause.Count > 0 Then
                strSql &= " WHERE " & Join(listWHEREclause.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' add params
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    '''  Returns a data table containing all records in the iRequestPicking table
    '''  as selected by the specified SqlParameter values, using "LIKE" instead
    '''  of equals for any string parameter values, sorted by the specified sort order
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter values to match against. Note that parameter name is assumed 
    ''' to imply field to match, and multiple parameters are treated as being part of the WHERE clause, and are ""AND"-ed"
    ''' together.</param>
    ''' <param name="strOrderBy">The specified sort order</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try
            'sql statement
            Dim listWHEREclause As New List(Of String)
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            ' add filters
            For Each param As SqlClient.SqlParameter In aspParams
                If Not param.ParameterName.StartsWith("@") Then throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                ' Strings use LIKE with wildcards supplied in the value; every other value,
                ' including Nothing and DBNull, uses "=".
                If TypeOf param.Value Is String Then
                    listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " LIKE " & param.ParameterName)
                Else
                    listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " = " & param.ParameterName)
                End If
            Next

            ' if there are WHERE conditions, add them to the query
            If listWHEREclause.Count > 0 Then
                strSql &= " WHERE " & Join(listWHEREclause.ToArray, " AND ")
            End If

            ' add order by clause
            strSql &= " ORDER BY " & GetOrderBySql(strOrderBy)

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' add params
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    ''' Returns an updatable data table containing a single record in the iRequestPicking table, for the specified primary key
    ''' </summary>
    ''' <param name="guidRequestPickingID">RequestPickingID to match</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal guidRequestPickingID As Guid) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID"

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    'add params
                    sqlCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    ''' Returns an updatable data table containing a single record in the iRequestPicking table, for the specified primary key
    ''' </summary>
    ''' <param name="strOrderBy">The sort order</param>
    ''' <param name="guidRequestPickingID">RequestPickingID to match</param>
    ''' <returns>Typed data table</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal guidRequestPickingID As Guid) As clsDtiRequestPicking

        Dim dtiRequestPicking As clsDtiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] WHERE [RequestPickingID] = @RequestPickingID ORDER BY " & GetOrderBySql(strOrderBy)

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)
                    'add params
                    sqlCommand.Parameters.AddWithValue("@RequestPickingID", guidRequestPickingID)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dtiRequestPicking = New clsDtiRequestPicking
                        sqlDataAdapter.Fill(dtiRequestPicking)
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataTable: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dtiRequestPicking
    End Function

    ''' <summary>
    ''' Returns a data set containing all records in the iRequestPicking table
    ''' </summary>
    ''' <returns>Typed data set</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet() As clsDsiRequestPicking

        Dim dsiRequestPicking As clsDsiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dsiRequestPicking = New clsDsiRequestPicking
                        ' The table name makes Fill load the typed data set's iRequestPicking
                        ' table. Under another name the rows would go into a separate table beside
                        ' it.
                        sqlDataAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dsiRequestPicking
    End Function

    ''' <summary>
    ''' Returns a data set containing all records in the iRequestPicking table, sorted by the specified sort order
    ''' </summary>
    ''' <param name="strOrderBy">The sort order</param>
    ''' <returns>Typed data set</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiRequestPicking

        Dim dsiRequestPicking As clsDsiRequestPicking

        Try

            'sql statement
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking] ORDER BY " & GetOrderBySql(strOrderBy)

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dsiRequestPicking = New clsDsiRequestPicking
                        ' The table name keeps the sorted rows in the typed data set's own
                        ' iRequestPicking table.
                        sqlDataAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dsiRequestPicking
    End Function

    ''' <summary>
    '''  Returns a data set containing all records in the iRequestPicking table
    '''  as selected by the specified SqlParameter values
    ''' </summary>
    ''' <param name="aspParams">One or more SqlParameter values to match against. Note that parameter name is assumed 
    ''' to imply field to match, and multiple parameters are treated as being part of the WHERE clause, and are ""AND"-ed"
    ''' together.</param>
    ''' <returns>Typed data set</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiRequestPicking

        Dim dsiRequestPicking As clsDsiRequestPicking

        Try
            'sql statement
            Dim listWHEREclause As New List(Of String)
            Dim strSql As String = "SELECT [RequestPickingID], [JobID], [TaskID], [ItemID], [RequestPickingDate], [RequestPickingNote], [RequestPickingRequiredDate], [RequestPickingQuantity], [RequestPickingRequestedBy], [RequestPickingPickedBy], [RequestPickingQtyPicked], [RequestPickingCompleteDate], [RequestPickingCourier], [RequestPickingKey], [RequestPickingIsComplete] FROM [iRequestPicking]"

            ' add filters
            For Each param As SqlClient.SqlParameter In aspParams
                ' Same name rule as the table versions; only the result container differs.
                If Not param.ParameterName.StartsWith("@") Then throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & param.ParameterName)
                listWHEREclause.Add(GetColumnSql(param.ParameterName.Trim("@"c)) & " = " & param.ParameterName)
            Next

            ' if there are WHERE conditions, add them to the query
            If listWHEREclause.Count > 0 Then
                strSql &= " WHERE " & Join(listWHEREclause.ToArray, " AND ")
            End If

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                'open connection
                sqlConnection.Open()

                Using sqlCommand As New SqlClient.SqlCommand(strSql, sqlConnection)

                    ' add params
                    sqlCommand.Parameters.AddRange(aspParams)

                    ' use data adapter to fill data set
                    Using sqlDataAdapter As New SqlClient.SqlDataAdapter(sqlCommand)
                        dsiRequestPicking = New clsDsiRequestPicking
                        ' Fills the data set's iRequestPicking table, as in GetDataSet without
                        ' filters.
                        sqlDataAdapter.Fill(dsiRequestPicking, "iRequestPicking")
                    End Using
                End Using

                sqlConnection.Close()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New System.ApplicationException("clsDbiRequestPicking.GetDataSet: Error retrieving data from table ""iRequestPicking"": " _
                & ex.Message, ex)
        End Try

        Return dsiRequestPicking
    End Function

    ''' <summary>
    ''' Returns the bracketed name of the iRequestPicking column matching the specified name
    ''' </summary>
    ''' <param name="strName">Column name, with or without brackets</param>
    ''' <returns>Bracketed column name</returns>
    ''' <remarks></remarks>
    Private Shared Function GetColumnSql(ByVal strName As String) As String
        ' Only names in this list can reach the SQL text. Any other filter or sort name throws, so
        ' the column part of a query is never copied from the caller. Keep this list in step with
        ' the SELECT lists above, or a column could be fetched but never filtered or sorted on.
        Dim astrColumns() As String = {"RequestPickingID", "JobID", "TaskID", "ItemID", "RequestPickingDate", "RequestPickingNote", "RequestPickingRequiredDate", "RequestPickingQuantity", "RequestPickingRequestedBy", "RequestPickingPickedBy", "RequestPickingQtyPicked", "RequestPickingCompleteDate", "RequestPickingCourier", "RequestPickingKey", "RequestPickingIsComplete"}
        Dim strColumn As String = strName.Trim()
        ' A name that arrives already bracketed is unwrapped, so "[ItemID]" is looked up as
        ' "ItemID". A name with only one bracket is looked up as it stands and fails.
        If strColumn.Length > 1 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
            strColumn = strColumn.Substring(1, strColumn.Length - 2)
        End If
        For Each strKnown As String In astrColumns
            ' The match ignores case, but the returned name takes its spelling from the list, so
            ' "itemid" gives "[ItemID]".
            If String.Equals(strKnown, strColumn, StringComparison.OrdinalIgnoreCase) Then Return "[" & strKnown & "]"
        Next
        ' Also reached for an empty name; "[]" reduces to "" and matches nothing.
        Throw New ApplicationException("Unknown column in table ""iRequestPicking"": " & strName)
    End Function

    ''' <summary>
    ''' Returns the ORDER BY list for the specified sort order of columns, each optionally followed by ASC or DESC
    ''' </summary>
    ''' <param name="strOrderBy">The sort order</param>
    ''' <returns>ORDER BY list</returns>
    ''' <remarks></remarks>
    Private Shared Function GetOrderBySql(ByVal strOrderBy As String) As String
        Dim listTerms As New List(Of String)
        ' Each comma-separated term is checked on its own. A null sort order throws here and the
        ' caller's catch wraps it as ApplicationException. An empty string or a trailing comma
        ' gives an empty term that fails the check below.
        For Each strTerm As String In strOrderBy.Split(","c)
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term is a column alone or a column plus one direction word. "JobID DESC X" has
            ' three parts and is rejected.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            Dim strTermSql As String = GetColumnSql(astrParts(0))
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' Only ASC or DESC is accepted, written in upper case. "jobid desc, [ItemID]"
                    ' therefore becomes "[JobID] DESC, [ItemID]".
                    strTermSql &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort order: " & strOrderBy)
                End If
            End If
            listTerms.Add(strTermSql)
        Next
        Return Join(listTerms.ToArray, ", ")
    End Function

#End Region

End Class
