Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiSerialStocktake

#Region "Select"

    ''' <summary>
    ''' Loads a <c>clsDsiSerialStocktake</c> with records.
    ''' <example>
    ''' This sample shows how to call the <see cref="GetRecord"/> method.
    ''' <code>
    ''' Dim dsData As clsDsiSerialStocktake = clsDbiSerialStocktake.GetRecord(New SqlClient.SqlParameter("@SerialStocktakeID", guidSerialStocktakeID))
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A filled <c>clsDsiSerialStocktake</c></returns>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiSerialStocktake
        ' Builds the query from the parameters, opens its own connection and fills a new
        ' clsDsiSerialStocktake. Any failure other than a thread abort comes back as an
        ' ApplicationException.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                ' The name is both the column name and the placeholder, so this check runs before
                ' any SQL is built. Without the "@" the text in the query would not refer to a
                ' parameter.
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                ' The column is the parameter name with "@" removed, so the name must match a
                ' column of iSerialStocktake. For example "@InventoryID" becomes "[InventoryID] =
                ' @InventoryID". A name that is not a column fails in SQL Server and is rethrown,
                ' wrapped, below.
                lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
            Next

            ' With no parameters the WHERE clause is left off and every row is returned. Two
            ' parameters are joined as "[A] = @A AND [B] = @B", so a row must match all of them.
            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            ' The connection is created from ApplicationVariables.gConnectionString and owned
            ' here. The Using block closes it even when Fill throws.
            Using scnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSK, scnConnection)
                    ' The same objects that named the columns are bound here, so names and
                    ' placeholders always agree. An SqlParameter already held by another command's
                    ' collection throws ArgumentException, so callers pass new parameter objects
                    ' on each call.
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        GetRecord = New clsDsiSerialStocktake()
                        ' The table name makes Fill load rows into the dataset's
                        ' "iSerialStocktake" table rather than a default "Table".
                        sdaDataAdaptor.Fill(GetRecord, "iSerialStocktake")
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so it is not turned into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Other failures are wrapped with the original kept as InnerException, so the SQL
            ' Server error stays available.
            Throw New ApplicationException("clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Loads a <c>clsDsiSerialStocktake</c> with records, matching string parameters with LIKE.
    ''' <example>
    ''' This sample shows how to call the <see cref="GetRecordLike"/> method.
    ''' <code>
    ''' Dim dsData As clsDsiSerialStocktake = clsDbiSerialStocktake.GetRecordLike(New SqlClient.SqlParameter("@SerialStocktakeCode", "ST%"))
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A filled <c>clsDsiSerialStocktake</c></returns>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiSerialStocktake
        ' Same as GetRecord, except that String values are matched with LIKE.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                ' Only String values get LIKE, so % and _ in them act as wildcards. Guid, date,
                ' numeric and boolean values still use "=". For example, "@SerialStocktakeCode"
                ' with "ST%" gives "[SerialStocktakeCode] LIKE @SerialStocktakeCode".
                If TypeOf spmParameter.Value Is String Then
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
                Else
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
                End If
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            Using scnConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                scnConnection.Open()
                Using cmdCommand As New SqlClient.SqlCommand(strSK, scnConnection)
                    cmdCommand.Parameters.AddRange(aspParams)
                    Using sdaDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                        GetRecordLike = New clsDsiSerialStocktake()
                        sdaDataAdaptor.Fill(GetRecordLike, "iSerialStocktake")
                    End Using
                End Using
                scnConnection.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetRecord: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve a single record/DataRow from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataRow"/> method.
    ''' <code>
    ''' Dim drRow As clsDbiSerialStocktake.clsDriSerialStocktake = clsDbiSerialStocktake.GetDataRow(scConnection)
    ''' ' use drRow
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A single row of data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) As clsDriSerialStocktake
        ' Reads with no filter and keeps only the first row. The result is Nothing when the table
        ' is empty.
        Try
            Dim strSelectCmd As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            ' The connection belongs to the caller and is neither opened nor closed here. Fill
            ' opens a closed connection and closes it again, and leaves an open one open.
            Using cmdCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    Using dtDataTable As New clsDtiSerialStocktake()
                        daDataAdaptor.Fill(dtDataTable)
                        ' There is no ORDER BY, so which row comes first is up to SQL Server. The
                        ' cast requires clsDtiSerialStocktake to hold rows of type
                        ' clsDriSerialStocktake.
                        If dtDataTable.Rows.Count > 0 Then GetDataRow = CType(dtDataTable.Rows(0), clsDriSerialStocktake)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve a single record/DataRow from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataRow"/> method.
    ''' <code>
    ''' Dim drRow As clsDbiSerialStocktake.clsDriSerialStocktake = clsDbiSerialStocktake.GetDataRow(scConnection, New SqlClient.SqlParameter("@SerialStocktakeCode", strCode))
    ''' ' use drRow
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A single row of data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriSerialStocktake
        ' Exact-match filter as in GetRecord, but on the caller's connection. The result is
        ' Nothing when no row matches.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            Using cmdCommand As New SqlClient.SqlCommand(strSK, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    Using dtDataTable As New clsDtiSerialStocktake()
                        daDataAdaptor.Fill(dtDataTable)
                        ' Only the first matching row is returned. Further matches are dropped
                        ' without notice.
                        If dtDataTable.Rows.Count > 0 Then GetDataRow = CType(dtDataTable.Rows(0), clsDriSerialStocktake)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve a single record/DataRow from the table or view "iSerialStocktake", matching string parameters with LIKE.
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataRowLike"/> method.
    ''' <code>
    ''' Dim drRow As clsDbiSerialStocktake.clsDriSerialStocktake = clsDbiSerialStocktake.GetDataRowLike(scConnection, New SqlClient.SqlParameter("@SerialStocktakeCode", "ST%"))
    ''' ' use drRow
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A single row of data</returns>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDriSerialStocktake
        ' LIKE filter as in GetRecordLike, returning the first match or Nothing.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                ' A String value with a wildcard can match several rows, and only the first is
                ' returned.
                If TypeOf spmParameter.Value Is String Then
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
                Else
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
                End If
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            Using cmdCommand As New SqlClient.SqlCommand(strSK, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    Using dtDataTable As New clsDtiSerialStocktake()
                        daDataAdaptor.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then GetDataRowLike = CType(dtDataTable.Rows(0), clsDriSerialStocktake)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve a single record/DataRow from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataRow"/> method.
    ''' <code>
    ''' Dim iSerialStocktakeKey As Guid = guidSerialStocktakeID
    ''' Dim drRow As clsDbiSerialStocktake.clsDriSerialStocktake = clsDbiSerialStocktake.GetDataRow(scConnection, iSerialStocktakeKey)
    ''' ' use drRow
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <param name="guidSerialStocktakeID">Key specifying which row to retrieve</param>
    ''' <returns>A single row of data</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, ByVal guidSerialStocktakeID As Guid) As clsDriSerialStocktake
        ' Looks up one row by its key. The result is Nothing when the key is not found.
        Try
            Dim strSelectCmd As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake] WHERE [SerialStocktakeID] = @SerialStocktakeID"

            Using cmdCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                ' AddWithValue with a Guid types the parameter as uniqueidentifier, matching the
                ' key column.
                cmdCommand.Parameters.AddWithValue("@SerialStocktakeID", guidSerialStocktakeID)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    Using dtDataTable As New clsDtiSerialStocktake()
                        daDataAdaptor.Fill(dtDataTable)
                        If dtDataTable.Rows.Count > 0 Then GetDataRow = CType(dtDataTable.Rows(0), clsDriSerialStocktake)
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataRow: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve all the records/rows from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataTable"/> method.
    ''' <code>
    ''' Dim st AS clsDbiSerialStocktake.clsDtiSerialStocktake = clsDbiSerialStocktake.GetDataTable(scConnection)
    ''' ' use datatable
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A DataTable containing all the records/rows in the table or view "iSerialStocktake".</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) As clsDtiSerialStocktake
        ' Returns every row unfiltered and unsorted. It returns an empty table, not Nothing, when
        ' there are no rows.
        Try
            Dim strSelectCmd As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            Using cmdCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    GetDataTable = New clsDtiSerialStocktake()
                    daDataAdaptor.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve all the records/rows from the table or view "iSerialStocktake".
    ''' </summary>
    ''' <param name="strOrderBy">The column(s) by which to sort the returned datatable</param>
    ''' <returns>A DataTable containing all the records/rows in the table or view "iSerialStocktake".</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDtiSerialStocktake
        Try
            ' The sort text cannot be passed as a parameter, so it is concatenated into the SQL.
            ' Only word characters, whitespace, commas, square brackets and dots pass, as in
            ' "[SerialStocktakeDate] DESC, [SerialStocktakeCode]". Anything else, such as a quote,
            ' semicolon or parenthesis, throws before any SQL runs. A null value is tested as an
            ' empty string.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^[\w\s,\[\]\.]*$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            Dim strSelectCmd As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake] ORDER BY " & strOrderBy

            Using cmdCommand As New SqlClient.SqlCommand(strSelectCmd, scConnection)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    GetDataTableSort = New clsDtiSerialStocktake()
                    daDataAdaptor.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve records/rows from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataTable"/> method.
    ''' <code>
    ''' Dim st AS clsDbiSerialStocktake.clsDtiSerialStocktake = clsDbiSerialStocktake.GetDataTable(scConnection, New SqlClient.SqlParameter("@InventoryID", guidInventoryID))
    ''' ' use datatable
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A DataTable containing all the records/rows in the table or view "iSerialStocktake" matching the specified parameters.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSerialStocktake
        ' Exact-match filter as in GetRecord, on the caller's connection. It returns an empty
        ' table when nothing matches.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            Using cmdCommand As New SqlClient.SqlCommand(strSK, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    GetDataTable = New clsDtiSerialStocktake()
                    daDataAdaptor.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve records/rows from the table or view "iSerialStocktake".
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataTableSort"/> method.
    ''' <code>
    ''' Dim st AS clsDbiSerialStocktake.clsDtiSerialStocktake = clsDbiSerialStocktake.GetDataTableSort("[SerialStocktakeDate]", scConnection, New SqlClient.SqlParameter("@InventoryID", guidInventoryID))
    ''' ' use datatable
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <param name="strOrderBy">The column(s) by which to sort the returned datatable</param>
    ''' <returns>A DataTable containing all the records/rows in the table or view "iSerialStocktake" matching the specified parameters.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSerialStocktake
        ' Exact-match filter followed by a caller-given ORDER BY.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            ' This is the same character check as in the unfiltered GetDataTableSort. It runs
            ' before the command is created, so a rejected expression never reaches the server.
            If Not Text.RegularExpressions.Regex.IsMatch(If(strOrderBy, ""), "^[\w\s,\[\]\.]*$") Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' ORDER BY must follow WHERE in SQL, so it is appended after the constraints.
            strSK = strSK & " ORDER BY " & strOrderBy

            Using cmdCommand As New SqlClient.SqlCommand(strSK, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    GetDataTableSort = New clsDtiSerialStocktake()
                    daDataAdaptor.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieve records/rows from the table or view "iSerialStocktake", matching string parameters with LIKE.
    ''' <example>
    ''' This sample shows how to call the <see cref="GetDataTableLike"/> method.
    ''' <code>
    ''' Dim st AS clsDbiSerialStocktake.clsDtiSerialStocktake = clsDbiSerialStocktake.GetDataTableLike(scConnection, New SqlClient.SqlParameter("@SerialStocktakeCode", "ST%"))
    ''' ' use datatable
    ''' </code>
    ''' </example>
    ''' </summary>
    ''' <returns>A DataTable containing all the records/rows in the table or view "iSerialStocktake" matching the specified parameters.</returns>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtiSerialStocktake
        ' LIKE filter as in GetRecordLike, returning every match in a table.
        Try
            Dim lstrSqlConstraints As New List(Of String)
            Dim spmParameter As SqlClient.SqlParameter
            Dim strSK As String = _
                "SELECT [SerialStocktakeID], [SerialStocktakeCode], [SerialStocktakeDate], [InventoryID], [SerialStocktakeSerialNo], [SerialStocktakeLength], [SerialStocktakeMobile], [SerialStocktakeIsComplete] " & _
                "FROM [iSerialStocktake]"

            For Each spmParameter In aspParams
                If Not spmParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spmParameter.ParameterName)
                End If
                ' Only String values become patterns, so a Guid or date parameter passed alongside
                ' still narrows the result by equality.
                If TypeOf spmParameter.Value Is String Then
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] LIKE " & spmParameter.ParameterName)
                Else
                    lstrSqlConstraints.Add("[" & spmParameter.ParameterName.Trim("@"c) & "] = " & spmParameter.ParameterName)
                End If
            Next

            If lstrSqlConstraints.Count > 0 Then
                strSK &= " WHERE " & String.Join(" AND ", lstrSqlConstraints.ToArray())
            End If

            Using cmdCommand As New SqlClient.SqlCommand(strSK, scConnection)
                cmdCommand.Parameters.AddRange(aspParams)
                Using daDataAdaptor As New SqlClient.SqlDataAdapter(cmdCommand)
                    GetDataTableLike = New clsDtiSerialStocktake()
                    daDataAdaptor.Fill(GetDataTableLike)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiSerialStocktake.GetDataTable: Error retrieving data from table ""iSerialStocktake"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
